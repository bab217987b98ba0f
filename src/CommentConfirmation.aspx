<%@ Page Title="Comment Added" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="CommentConfirmation.aspx.vb" Inherits="WeightLossProject.CommentConfirmation" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Thank you</h2>
    <p>Your comment has been added.</p>
    <p><asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="~/Default.aspx" Text="Back to the home page" /></p>
</asp:Content>
