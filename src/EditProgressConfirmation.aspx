<%@ Page Title="Progress Updated" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="EditProgressConfirmation.aspx.vb" Inherits="WeightLossProject.EditProgressConfirmation" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Progress updated</h2>
    <p>Your changes have been saved.</p>
    <p><a href="myProgress.aspx">My Progress</a> | <a href="Default.aspx">Home</a></p>
</asp:Content>
