<%@ Page Title="Article" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="ArticleDetail.aspx.vb" Inherits="WeightLossProject.ArticleDetail" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:DetailsView ID="dvArticleDetail" runat="server" DataSourceID="dsArticleDetail" AutoGenerateRows="False" DataKeyNames="ID" EmptyDataText="No such article.">
        <Fields>
            <asp:BoundField DataField="Title" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="CategoryName" DataNavigateUrlFields="Category" DataNavigateUrlFormatString="ArticlesByCategory.aspx?CID={0}" HeaderText="Category" />
            <asp:HyperLinkField DataTextField="wlUsername" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="200" />
            <asp:BoundField DataField="Details" HeaderText="Details" />
            <asp:BoundField DataField="DateAdded" HeaderText="Date" DataFormatString="{0:d}" />
            <asp:BoundField DataField="Views" HeaderText="Views" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="dsArticleDetail" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT tblArticles.*, tblCategories.CategoryName, profiles.wlUsername, (SELECT COUNT(*) FROM tblArticleViews WHERE tblArticleViews.Article_FKID = tblArticles.ID) AS Views FROM (tblArticles LEFT JOIN tblCategories ON tblArticles.Category = tblCategories.ID) LEFT JOIN profiles ON profiles.UserID = tblArticles.UserID WHERE tblArticles.ID = ?">
        <SelectParameters>
            <asp:QueryStringParameter Name="AID" QueryStringField="AID" />
        </SelectParameters>
    </asp:SqlDataSource>
    <h3>Comments</h3>
    <asp:GridView ID="grdComments" runat="server" AutoGenerateColumns="False" EmptyDataText="No comments yet.">
        <Columns>
            <asp:BoundField DataField="Addedby" HeaderText="By" />
            <asp:BoundField DataField="Title" HeaderText="Title" />
            <asp:BoundField DataField="Details" HeaderText="Comment" />
            <asp:BoundField DataField="DateAdded" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dsArticleComments" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT * FROM tblComments WHERE Article_FKID = ?">
        <SelectParameters>
            <asp:QueryStringParameter Name="AID" QueryStringField="AID" />
        </SelectParameters>
    </asp:SqlDataSource>
    <asp:PlaceHolder ID="phCommentBox" runat="server">
        <h3>Add a comment</h3>
        <p>
            <asp:Label ID="Label3" runat="server" AssociatedControlID="txtACTitle" Text="Title:" />
            <asp:TextBox ID="txtACTitle" runat="server" />
            <asp:RequiredFieldValidator ID="rfvTxtACTitle" runat="server" ControlToValidate="txtACTitle" ErrorMessage="Enter a title." />
        </p>
        <p>
            <asp:Label ID="Label2" runat="server" AssociatedControlID="txtAComment" Text="Comment:" />
            <asp:TextBox ID="txtAComment" runat="server" TextMode="MultiLine" Rows="4" Columns="40" />
            <asp:RequiredFieldValidator ID="rfvTxtComment" runat="server" ControlToValidate="txtAComment" ErrorMessage="Enter a comment." />
        </p>
        <asp:Button ID="btnAddComment" runat="server" Text="Add Comment" />
    </asp:PlaceHolder>
    <asp:PlaceHolder ID="phLogintoComment" runat="server">
        <p><a href="Login.aspx">Sign in</a> to comment.</p>
    </asp:PlaceHolder>
</asp:Content>
