<%@ Page Title="My Profile" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="profile.aspx.vb" Inherits="WeightLossProject.profile" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>My Profile</h2>
    <div id="ProfileDIV" runat="server">
        <p><asp:Label ID="Label1" runat="server" Text="Name:" /> <asp:Label ID="lblNames" runat="server" /></p>
        <p><asp:Label ID="Label2" runat="server" Text="Picture:" /> <asp:Image ID="imgMyPicture" runat="server" ImageUrl="~/images/blank.jpg" Width="200" AlternateText="Picture" /></p>
        <p><asp:Label ID="Label4" runat="server" Text="Age:" /> <asp:Label ID="lblAge" runat="server" /></p>
        <p><asp:Label ID="Label3" runat="server" Text="Gender:" />
            <asp:CheckBoxList ID="cblGender" runat="server" Enabled="false" RepeatDirection="Horizontal">
                <asp:ListItem Value="Male">Male</asp:ListItem>
                <asp:ListItem Value="Female">Female</asp:ListItem>
            </asp:CheckBoxList></p>
        <p><asp:Label ID="Label5" runat="server" Text="Description:" /> <asp:Label ID="lblDescription" runat="server" /></p>
        <p><asp:Label ID="Label9" runat="server" Text="Location:" /> <asp:Label ID="lblLocation" runat="server" /></p>
        <p><asp:Label ID="Label12" runat="server" Text="Weight (kg):" /> <asp:Label ID="lblWeight" runat="server" /></p>
        <p><asp:Label ID="Label6" runat="server" Text="Height (m):" /> <asp:Label ID="lblHeight" runat="server" /></p>
        <p><asp:Label ID="Label8" runat="server" Text="Email:" /> <asp:Label ID="lblEmail" runat="server" /></p>
        <p><asp:Label ID="Label7" runat="server" Text="Target weight (kg):" /> <asp:Label ID="lblTargetWeight" runat="server" /></p>
        <p><asp:Label ID="Label11" runat="server" Text="Website:" /> <asp:Label ID="lblWebsite" runat="server" /></p>
        <p><asp:Label ID="Label10" runat="server" Text="Background colour:" /> <asp:Label ID="lblbgColor" runat="server" /></p>
    </div>
    <p><a href="AddProfile.aspx">Edit my profile</a></p>
</asp:Content>
