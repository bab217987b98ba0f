<%@ Page Title="Search Results" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="results.aspx.vb" Inherits="WeightLossProject.results" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Search Results</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="dsSearchResults" AutoGenerateColumns="False" DataKeyNames="ID" EmptyDataText="No progress entries found.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ProgressPage.aspx?PID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="UserName" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="100" />
            <asp:BoundField DataField="Description" HeaderText="Description" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dsSearchResults" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT ID, UserID, UserName, Title, Description, Picture, Weight, EntryDate FROM tblProgress WHERE Title LIKE '%' || ? || '%' OR Description LIKE '%' || ? || '%' ORDER BY ID DESC">
        <SelectParameters>
            <asp:QueryStringParameter Name="Title" QueryStringField="Query" />
            <asp:QueryStringParameter Name="Description" QueryStringField="Query" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
