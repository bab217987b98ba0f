<%@ Page Title="Sign in" Language="vb" MasterPageFile="~/Site.Master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Sign in</h2>
    <asp:Login ID="Login1" runat="server" CreateUserText="Join" CreateUserUrl="~/Register.aspx" DestinationPageUrl="~/Default.aspx" />
</asp:Content>
