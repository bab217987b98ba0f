<%@ Page Title="Edit Article" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="EditArticle.aspx.vb" Inherits="WeightLossProject.EditArticle" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Edit Article</h2>
    <p>
        <asp:Label ID="Label1" runat="server" AssociatedControlID="ddlCategory" Text="Category:" />
        <asp:DropDownList ID="ddlCategory" runat="server" DataSourceID="dsCategories" DataTextField="CategoryName" DataValueField="ID" />
        <asp:SqlDataSource ID="dsCategories" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
            SelectCommand="SELECT ID, CategoryName FROM tblCategories ORDER BY CategoryName" />
    </p>
    <p>
        <asp:Label ID="Label2" runat="server" AssociatedControlID="txtTitle" Text="Title:" />
        <asp:TextBox ID="txtTitle" runat="server" />
    </p>
    <p>
        <asp:Label ID="Label3" runat="server" Text="Picture:" />
        <asp:Image ID="myPicture" runat="server" Width="200" AlternateText="Picture" />
    </p>
    <p>
        <asp:Label ID="Label4" runat="server" AssociatedControlID="fuPicture" Text="New picture:" />
        <asp:FileUpload ID="fuPicture" runat="server" />
    </p>
    <p>
        <asp:Label ID="Label5" runat="server" AssociatedControlID="txtDetails" Text="Details:" />
        <asp:TextBox ID="txtDetails" runat="server" TextMode="MultiLine" Rows="8" Columns="50" />
    </p>
    <asp:Button ID="btnUpdateArticle" runat="server" Text="Update Article" />
</asp:Content>
