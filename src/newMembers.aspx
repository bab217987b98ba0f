<%@ Page Title="New Members" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="newMembers.aspx.vb" Inherits="WeightLossProject.NewMembers" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>New Members</h2>
    <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
    <p>
        <asp:Image ID="Image1" runat="server" ImageUrl="~/images/blank.jpg" Width="200" /><br />
        <asp:Label ID="lblTitle" runat="server" /><br />
        <asp:Button ID="btnPrev" runat="server" Text="Previous" />
        <asp:Button ID="btnPlay" runat="server" Text="Play" />
        <asp:Button ID="btnNext" runat="server" Text="Next" />
    </p>
    <ajaxToolkit:SlideShowExtender ID="slideshowNewMembers" runat="server" TargetControlID="Image1" SlideShowServiceMethod="GetSlides" ImageTitleLabelID="lblTitle" PreviousButtonID="btnPrev" PlayButtonID="btnPlay" NextButtonID="btnNext" PlayButtonText="Play" StopButtonText="Stop" AutoPlay="true" Loop="true" />
</asp:Content>
