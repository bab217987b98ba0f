<%@ Page Title="Member Profile" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="ProfilePage.aspx.vb" Inherits="WeightLossProject.ProfilePage" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Member Profile</h2>
    <div id="ProfileDIV" runat="server">
        <p><asp:Label ID="lblPoints" runat="server" /></p>
        <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="dsProfilePage" AutoGenerateRows="False" DataKeyNames="ID" EmptyDataText="No profile found.">
            <Fields>
                <asp:BoundField DataField="wlUsername" HeaderText="Member" />
                <asp:BoundField DataField="Name" HeaderText="Name" />
                <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="200" />
                <asp:BoundField DataField="Age" HeaderText="Age" />
                <asp:BoundField DataField="Sex" HeaderText="Gender" />
                <asp:BoundField DataField="Location" HeaderText="Country" />
                <asp:BoundField DataField="Weight" HeaderText="Weight (kg)" />
                <asp:BoundField DataField="Height" HeaderText="Height (m)" />
                <asp:BoundField DataField="targetWeight" HeaderText="Target weight (kg)" />
                <asp:BoundField DataField="Description" HeaderText="About" />
                <asp:BoundField DataField="Website" HeaderText="Website" />
                <asp:HyperLinkField Text="Progress history" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProgressHistory.aspx?UID={0}" />
            </Fields>
        </asp:DetailsView>
        <asp:SqlDataSource ID="dsProfilePage" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
            SelectCommand="SELECT * FROM profiles WHERE UserID = ?">
            <SelectParameters>
                <asp:QueryStringParameter Name="UID" QueryStringField="UID" />
            </SelectParameters>
        </asp:SqlDataSource>
        <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
        <ajaxToolkit:LineChart ID="LineChart1" runat="server" ChartHeight="300" ChartWidth="450" Visible="false" />
    </div>
</asp:Content>
