<%@ Page Title="BMI Calculator" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="CalculateBMI.aspx.vb" Inherits="WeightLossProject.CalculateBMI" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>BMI Calculator</h2>
    <p>
        <asp:Label ID="Label1" runat="server" AssociatedControlID="txtWeight" Text="Weight (kg):" />
        <asp:TextBox ID="txtWeight" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTxtWeight" runat="server" ControlToValidate="txtWeight" ErrorMessage="Enter your weight." />
        <asp:RangeValidator ID="rvtxtWeight" runat="server" ControlToValidate="txtWeight" Type="Double" MinimumValue="10" MaximumValue="500" ErrorMessage="Weight must be 10 to 500 kg." />
    </p>
    <p>
        <asp:Label ID="Label2" runat="server" AssociatedControlID="txtHeight" Text="Height (m):" />
        <asp:TextBox ID="txtHeight" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTxtHeight" runat="server" ControlToValidate="txtHeight" ErrorMessage="Enter your height." />
        <asp:RangeValidator ID="rvtxtHeight" runat="server" ControlToValidate="txtHeight" Type="Double" MinimumValue="0.5" MaximumValue="3" ErrorMessage="Height must be 0.5 to 3 m." />
    </p>
    <asp:Button ID="btnCalculateBMI" runat="server" Text="Calculate BMI" />
    <p><asp:Label ID="lblResult" runat="server" /></p>
    <p>BMI: <asp:Label ID="lblBMI" runat="server" /></p>
    <asp:Image ID="Image2" runat="server" AlternateText="BMI table" />
</asp:Content>
