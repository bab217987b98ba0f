<%@ Page Title="Progress" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="ProgressPage.aspx.vb" Inherits="WeightLossProject.ProgressPage" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <p>Average rating: <ajaxToolkit:Rating ID="rtAverage" runat="server" MaxRating="5" ReadOnly="true" /></p>
    <asp:PlaceHolder ID="phLike" runat="server">
        <asp:ImageButton ID="imgBtnLike" runat="server" ImageUrl="~/images/like.jpg" AlternateText="Like" />
        <asp:Image ID="imgYouLike" runat="server" ImageUrl="~/images/youlike.jpg" AlternateText="You like this" />
    </asp:PlaceHolder>
    <asp:DetailsView ID="dvProgressPage" runat="server" DataSourceID="dsProgressPage" AutoGenerateRows="False" DataKeyNames="ID">
        <Fields>
            <asp:BoundField DataField="Title" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="UserName" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="200" />
            <asp:BoundField DataField="Description" HeaderText="Description" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="dsProgressPage" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT * FROM tblProgress WHERE ID = ?">
        <SelectParameters>
            <asp:QueryStringParameter Name="PID" QueryStringField="PID" />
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
    <asp:SqlDataSource ID="dsProgressComments" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT * FROM tblComments WHERE Progress_FKID = ?">
        <SelectParameters>
            <asp:QueryStringParameter Name="PID" QueryStringField="PID" />
        </SelectParameters>
    </asp:SqlDataSource>
    <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
    <asp:PlaceHolder ID="phRating" runat="server">
        <h3>Rate this progress</h3>
        <ajaxToolkit:Rating ID="rtProgress" runat="server" MaxRating="5" CurrentRating="0" />
        <asp:Button ID="btnSaveRating" runat="server" Text="Save Rating" CausesValidation="false" />
        <asp:Label ID="lblRatingResult" runat="server" />
    </asp:PlaceHolder>
    <asp:PlaceHolder ID="phCommentBox" runat="server">
        <h3>Add a comment</h3>
        <p>
            <asp:Label ID="Label3" runat="server" AssociatedControlID="txtCTitle" Text="Title:" />
            <asp:TextBox ID="txtCTitle" runat="server" />
        </p>
        <p>
            <asp:Label ID="Label2" runat="server" AssociatedControlID="txtComment" Text="Comment:" />
            <asp:TextBox ID="txtComment" runat="server" TextMode="MultiLine" Rows="4" Columns="40" />
        </p>
        <asp:Button ID="btnAddComment" runat="server" Text="Add Comment" />
        <h3>Tags</h3>
        <asp:CheckBoxList ID="cbTags" runat="server" DataSourceID="dsTags" DataTextField="Tag" DataValueField="ID" RepeatDirection="Horizontal" />
        <p>New tags, separated by commas: <asp:TextBox ID="txtNewTags" runat="server" /></p>
        <asp:SqlDataSource ID="dsTags" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
            SelectCommand="SELECT ID, Tag FROM tblTags ORDER BY Tag" />
        <asp:Button ID="btnTagProgress" runat="server" Text="Tag" />
    </asp:PlaceHolder>
    <asp:PlaceHolder ID="phLogintoComment" runat="server">
        <p><a href="Login.aspx">Sign in</a> to comment, rate, like and tag.</p>
    </asp:PlaceHolder>
</asp:Content>
