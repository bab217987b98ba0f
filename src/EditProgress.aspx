<%@ Page Title="Edit Progress" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="EditProgress.aspx.vb" Inherits="WeightLossProject.editProgress" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Edit Progress</h2>
    <p>
        <asp:Label ID="Label1" runat="server" AssociatedControlID="txtTitle" Text="Title:" />
        <asp:TextBox ID="txtTitle" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTxtTitle" runat="server" ControlToValidate="txtTitle" ErrorMessage="Enter a title." />
    </p>
    <p>
        <asp:Label ID="Label2" runat="server" AssociatedControlID="txtDescription" Text="Description:" />
        <asp:TextBox ID="txtDescription" runat="server" TextMode="MultiLine" Rows="5" Columns="40" />
        <asp:RequiredFieldValidator ID="rfvTxtDescription" runat="server" ControlToValidate="txtDescription" ErrorMessage="Enter a description." />
        <asp:RegularExpressionValidator ID="rexVTtxtDescription" runat="server" ControlToValidate="txtDescription" ValidationExpression="^[\s\S]{0,500}$" ErrorMessage="At most 500 characters." />
    </p>
    <p>
        <asp:Label ID="Label5" runat="server" Text="Current picture:" />
        <asp:Image ID="imgPicture" runat="server" Width="200" AlternateText="Current picture" />
    </p>
    <p>
        <asp:Label ID="Label3" runat="server" AssociatedControlID="fuPicture" Text="New picture (optional):" />
        <asp:FileUpload ID="fuPicture" runat="server" />
    </p>
    <p>
        <asp:Label ID="Label4" runat="server" AssociatedControlID="txtWeight" Text="Weight (Kgs):" />
        <asp:TextBox ID="txtWeight" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTxtWeight" runat="server" ControlToValidate="txtWeight" ErrorMessage="Enter your weight." />
        <asp:RangeValidator ID="rvTxtWeight" runat="server" ControlToValidate="txtWeight" Type="Double" MinimumValue="1" MaximumValue="500" ErrorMessage="Enter a weight between 1 and 500." />
    </p>
    <asp:Button ID="btnEditProgressUpdate" runat="server" Text="Save Changes" />
</asp:Content>
