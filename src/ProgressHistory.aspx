<%@ Page Title="Weight History" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="ProgressHistory.aspx.vb" Inherits="WeightLossProject.ProgressHistory" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Weight History</h2>
    <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
    <ajaxToolkit:LineChart ID="LineChart1" runat="server" ChartHeight="300" ChartWidth="450" Visible="false" />
</asp:Content>
