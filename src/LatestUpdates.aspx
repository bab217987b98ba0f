<%@ Page Title="Latest Updates" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="LatestUpdates.aspx.vb" Inherits="WeightLossProject.LatestUpdates" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Latest Updates</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="dst10Progress" AutoGenerateColumns="False" DataKeyNames="ID" EmptyDataText="No progress entries yet.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ProgressPage.aspx?PID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="UserName" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="100" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dst10Progress" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT TOP 10 ID, UserID, UserName, Title, Description, Picture, Weight, EntryDate FROM tblProgress ORDER BY ID DESC" />
</asp:Content>
