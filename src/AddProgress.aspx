<%@ Page Title="Add Progress" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="AddProgress.aspx.vb" Inherits="WeightLossProject.AddProgress" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Add Progress</h2>
    <p>
        <asp:Label ID="Label1" runat="server" AssociatedControlID="txtProgressTitle" Text="Title:" />
        <asp:TextBox ID="txtProgressTitle" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTxtProgressTitle" runat="server" ControlToValidate="txtProgressTitle" ErrorMessage="Enter a title." />
    </p>
    <p>
        <asp:Label ID="Label2" runat="server" AssociatedControlID="txtDescription" Text="Description:" />
        <asp:TextBox ID="txtDescription" runat="server" TextMode="MultiLine" Rows="5" Columns="40" />
        <asp:RequiredFieldValidator ID="rfvTxtDescription" runat="server" ControlToValidate="txtDescription" ErrorMessage="Enter a description." />
        <asp:RegularExpressionValidator ID="rexVTxtDescription" runat="server" ControlToValidate="txtDescription" ValidationExpression="^[\s\S]{0,500}$" ErrorMessage="At most 500 characters." />
    </p>
    <p>
        <asp:Label ID="Label4" runat="server" AssociatedControlID="fuProgressPicture" Text="Picture:" />
        <asp:FileUpload ID="fuProgressPicture" runat="server" />
    </p>
    <p>
        <asp:Label ID="Label3" runat="server" AssociatedControlID="txtWeight" Text="Weight (Kgs):" />
        <asp:TextBox ID="txtWeight" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTxtWeight" runat="server" ControlToValidate="txtWeight" ErrorMessage="Enter your weight." />
    </p>
    <asp:Button ID="btnSubmitProgress" runat="server" Text="Add Progress" />
</asp:Content>
