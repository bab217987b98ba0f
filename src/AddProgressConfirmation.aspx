<%@ Page Title="Entry Added" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="AddProgressConfirmation.aspx.vb" Inherits="WeightLossProject.AddProgressConfirmation" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Thank you</h2>
    <p>Your entry has been added.</p>
    <p><a href="myProgress.aspx">My Progress</a> | <a href="myArticles.aspx">My Articles</a> | <a href="Default.aspx">Home</a></p>
</asp:Content>
