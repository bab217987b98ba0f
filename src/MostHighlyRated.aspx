<%@ Page Title="Most Highly Rated" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="MostHighlyRated.aspx.vb" Inherits="WeightLossProject.MostHighlyRated" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Most Highly Rated</h2>
    <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" AutoGenerateColumns="False" DataKeyNames="ID" EmptyDataText="No rated progress entries yet.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ProgressPage.aspx?PID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="UserName" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="100" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="AvgRating" HeaderText="Average rating" DataFormatString="{0:0.0}" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT tblProgress.ID, UserID, UserName, Title, Description, Picture, Weight, EntryDate, AvgRating FROM tblProgress INNER JOIN AvgProgressRating ON AvgProgressRating.ProgressID = tblProgress.ID ORDER BY AvgRating DESC, tblProgress.ID DESC" />
</asp:Content>
