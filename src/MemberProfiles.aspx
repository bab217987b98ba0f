<%@ Page Title="Members" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="MemberProfiles.aspx.vb" Inherits="WeightLossProject.MemberProfiles" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Members</h2>
    <asp:ListView ID="ListView1" runat="server" DataSourceID="dsMemberProfiles" DataKeyNames="ID">
        <LayoutTemplate>
            <ul><asp:PlaceHolder ID="itemPlaceholder" runat="server" /></ul>
        </LayoutTemplate>
        <ItemTemplate>
            <li>
                <asp:Image ID="imgPicture" runat="server" ImageUrl='<%# Eval("Picture") %>' Width="80" AlternateText="Picture" />
                <asp:HyperLink ID="lnkProfile" runat="server" NavigateUrl='<%# Eval("UserID", "ProfilePage.aspx?UID={0}") %>' Text='<%# Eval("wlUsername") %>' />
                <%# Eval("Name") %> <%# Eval("Location") %>
                <asp:HyperLink ID="lnkDetails" runat="server" NavigateUrl='<%# Eval("ID", "details.aspx?ID={0}") %>' Text="Details" />
            </li>
        </ItemTemplate>
        <EmptyDataTemplate><p>No members yet.</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:SqlDataSource ID="dsMemberProfiles" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT ID, UserID, wlUsername, Name, Location, COALESCE(Picture, 'images/blank.jpg') AS Picture FROM profiles ORDER BY ID" />
</asp:Content>
