<%@ Page Title="Add Article" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="AddArticle.aspx.vb" Inherits="WeightLossProject.AddArticle" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Add Article</h2>
    <p>
        <asp:Label ID="Label1" runat="server" AssociatedControlID="ddlCategory" Text="Category:" />
        <asp:DropDownList ID="ddlCategory" runat="server" DataSourceID="dsCategories" DataTextField="CategoryName" DataValueField="ID" />
    </p>
    <p>
        <asp:Label ID="Label2" runat="server" AssociatedControlID="txtTitle" Text="Title:" />
        <asp:TextBox ID="txtTitle" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTxtTitle" runat="server" ControlToValidate="txtTitle" ErrorMessage="Enter a title." />
    </p>
    <p>
        <asp:Label ID="Label3" runat="server" AssociatedControlID="txtDetails" Text="Details:" />
        <asp:TextBox ID="txtDetails" runat="server" TextMode="MultiLine" Rows="8" Columns="50" />
        <asp:RegularExpressionValidator ID="rexVTxtDetails" runat="server" ControlToValidate="txtDetails" ValidationExpression="^[\s\S]{0,4000}$" ErrorMessage="At most 4000 characters." />
        <asp:RequiredFieldValidator ID="rfvTxtDetails" runat="server" ControlToValidate="txtDetails" ErrorMessage="Enter the details." />
    </p>
    <p>
        <asp:Label ID="Label4" runat="server" AssociatedControlID="fuPicture" Text="Picture:" />
        <asp:FileUpload ID="fuPicture" runat="server" />
    </p>
    <asp:Button ID="btnAddArticle" runat="server" Text="Add Article" />
    <asp:SqlDataSource ID="dsCategories" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT ID, CategoryName FROM tblCategories ORDER BY CategoryName" />
</asp:Content>
