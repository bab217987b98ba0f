<%@ Page Title="My Progress" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="myProgress.aspx.vb" Inherits="WeightLossProject.myProgress" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>My Progress</h2>
    <asp:DetailsView ID="dvWeightlossProgress" runat="server" DataSourceID="dsProgress" AutoGenerateRows="False" DataKeyNames="ID" AllowPaging="True">
        <EmptyDataTemplate>No entries yet. <a href="AddProgress.aspx">Add your progress</a>.</EmptyDataTemplate>
        <Fields>
            <asp:BoundField DataField="Title" HeaderText="Title" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="200" />
            <asp:BoundField DataField="Description" HeaderText="Description" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
            <asp:HyperLinkField Text="View" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ProgressPage.aspx?PID={0}" />
            <asp:HyperLinkField Text="Edit" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="EditProgress.aspx?PID={0}" />
            <asp:HyperLinkField Text="Weight chart" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProgressHistory.aspx?UID={0}" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="dsProgress" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>">
        <SelectParameters>
            <asp:Parameter Name="UserID" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
