<%@ Page Title="Confirmation" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="confirmation.aspx.vb" Inherits="WeightLossProject.confirmation" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Thank you</h2>
    <p>Your changes have been saved.</p>
    <p><a href="Default.aspx">Home</a></p>
</asp:Content>
