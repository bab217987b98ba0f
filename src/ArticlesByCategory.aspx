<%@ Page Title="Articles by Category" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="ArticlesByCategory.aspx.vb" Inherits="WeightLossProject.ArticlesByCategory" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2><asp:Label ID="lblSummary" runat="server" Text="Articles" /></h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="dsArticlesByCategory" AutoGenerateColumns="False" EmptyDataText="No articles in this category.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ArticleDetail.aspx?AID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="wlUsername" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:BoundField DataField="DateAdded" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dsArticlesByCategory" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT tblArticles.*, profiles.wlUsername FROM tblArticles LEFT JOIN profiles ON profiles.UserID = tblArticles.UserID WHERE tblArticles.Category = ? ORDER BY tblArticles.DateAdded DESC, tblArticles.ID DESC">
        <SelectParameters>
            <asp:QueryStringParameter Name="CID" QueryStringField="CID" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
