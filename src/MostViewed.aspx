<%@ Page Title="Most Viewed" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="MostViewed.aspx.vb" Inherits="WeightLossProject.MmostViewed" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Most Viewed</h2>
    <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" AutoGenerateColumns="False" DataKeyNames="ID" EmptyDataText="No progress entries yet.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ProgressPage.aspx?PID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="UserName" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="100" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="Views" HeaderText="Views" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT ID, UserID, UserName, Title, Description, Picture, Weight, EntryDate, (SELECT COUNT(*) FROM tblProgressViews WHERE tblProgressViews.Progress_FKID = tblProgress.ID) AS Views FROM tblProgress ORDER BY Views DESC, ID DESC" />
</asp:Content>
