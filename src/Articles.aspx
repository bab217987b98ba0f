<%@ Page Title="Articles" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Articles.aspx.vb" Inherits="WeightLossProject.Articles" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Articles</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="dsArticles" AutoGenerateColumns="False" EmptyDataText="No articles yet.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ArticleDetail.aspx?AID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="CategoryName" DataNavigateUrlFields="Category" DataNavigateUrlFormatString="ArticlesByCategory.aspx?CID={0}" HeaderText="Category" />
            <asp:HyperLinkField DataTextField="wlUsername" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:BoundField DataField="DateAdded" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dsArticles" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT tblArticles.*, tblCategories.CategoryName, profiles.wlUsername FROM (tblArticles INNER JOIN tblCategories ON tblArticles.Category = tblCategories.ID) LEFT JOIN profiles ON profiles.UserID = tblArticles.UserID ORDER BY tblArticles.DateAdded DESC, tblArticles.ID DESC" />
</asp:Content>
