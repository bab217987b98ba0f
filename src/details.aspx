<%@ Page Title="Member Details" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="details.aspx.vb" Inherits="WeightLossProject.details" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Member Details</h2>
    <asp:DetailsView ID="dvProfileDetails" runat="server" DataSourceID="dsProfileDetails" AutoGenerateRows="False" DataKeyNames="ID" EmptyDataText="No such member.">
        <Fields>
            <asp:HyperLinkField DataTextField="wlUsername" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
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
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="dsProfileDetails" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT * FROM profiles WHERE ID = ?">
        <SelectParameters>
            <asp:QueryStringParameter Name="ID" QueryStringField="ID" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
