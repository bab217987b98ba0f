<%@ Page Title="Article Updated" Language="vb" MasterPageFile="~/Site.Master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Article updated</h2>
    <p>Your article has been saved. <a href="myArticles.aspx">Back to my articles</a></p>
</asp:Content>
