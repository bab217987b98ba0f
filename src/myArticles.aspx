<%@ Page Title="My Articles" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="myArticles.aspx.vb" Inherits="WeightLossProject.myArticles" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>My Articles</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="dsMyArticles" AutoGenerateColumns="False" EmptyDataText="You have not written any articles yet.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ArticleDetail.aspx?AID={0}" HeaderText="Title" />
            <asp:BoundField DataField="DateAdded" HeaderText="Date" DataFormatString="{0:d}" />
            <asp:HyperLinkField Text="Edit" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="EditArticle.aspx?ID={0}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dsMyArticles" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>" />
</asp:Content>
