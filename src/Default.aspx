<%@ Page Title="Home" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="_Default.aspx.vb" Inherits="WeightLossProject._Default" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <p>
        <asp:ImageButton ID="ImageButton1" runat="server" ImageUrl="~/images/bmi_table.jpg" AlternateText="Calculate your BMI" PostBackUrl="~/CalculateBMI.aspx" CausesValidation="false" />
        <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="~/AddProgress.aspx" Text="Add your progress" />
    </p>
    <asp:SqlDataSource ID="dsTagsByWeight" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT tblTags.Tag, COUNT(tblTagsProgressJunction.ID) AS TagCount FROM tblTags LEFT JOIN tblTagsProgressJunction ON tblTagsProgressJunction.Tag_FKID = tblTags.ID GROUP BY tblTags.Tag ORDER BY tblTags.Tag" />
    <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
    <h3>Tags</h3>
    <p><asp:Label ID="CloudMarkup" runat="server" /></p>
    <h3>New members</h3>
    <p>
        <asp:Image ID="Image1" runat="server" ImageUrl="~/images/blank.jpg" Width="100" /><br />
        <asp:Label ID="lblTitle" runat="server" /><br />
        <asp:Button ID="btnPrev" runat="server" Text="Previous" CausesValidation="false" />
        <asp:Button ID="btnPlay" runat="server" Text="Play" CausesValidation="false" />
        <asp:Button ID="btnNext" runat="server" Text="Next" CausesValidation="false" />
    </p>
    <ajaxToolkit:SlideShowExtender ID="slideshowNewMembers" runat="server" TargetControlID="Image1" SlideShowServicePath="newMembers.aspx" SlideShowServiceMethod="GetSlides" ImageTitleLabelID="lblTitle" PreviousButtonID="btnPrev" PlayButtonID="btnPlay" NextButtonID="btnNext" PlayButtonText="Play" StopButtonText="Stop" AutoPlay="true" Loop="true" />
    <h3>Progress</h3>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="dsWeightLossProject" AutoGenerateColumns="False" DataKeyNames="ID" EmptyDataText="No progress entries yet.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ProgressPage.aspx?PID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="UserName" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="100" />
            <asp:BoundField DataField="Description" HeaderText="Description" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
            <asp:BoundField DataField="CommentsCount" HeaderText="Comments" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dsWeightLossProject" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>" CancelSelectOnNullParameter="false">
        <SelectParameters>
            <asp:QueryStringParameter Name="Tag" QueryStringField="Tag" />
        </SelectParameters>
    </asp:SqlDataSource>
    <h3>Search</h3>
    <p>
        <asp:TextBox ID="txtSearch" runat="server" />
        <asp:RequiredFieldValidator ID="rfv_txtSearch" runat="server" ControlToValidate="txtSearch" ErrorMessage="Enter a word to search for." />
        <asp:Button ID="btnSearch" runat="server" Text="Search" />
    </p>
</asp:Content>
