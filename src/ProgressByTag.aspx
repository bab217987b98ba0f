<%@ Page Title="Progress by Tag" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="ProgressByTag.aspx.vb" Inherits="WeightLossProject.ProgressByTag" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Progress by Tag</h2>
    <asp:GridView ID="grdProgressByTag" runat="server" DataSourceID="dsProgressByTag" AutoGenerateColumns="False" DataKeyNames="ID" EmptyDataText="No progress entries with this tag.">
        <Columns>
            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ProgressPage.aspx?PID={0}" HeaderText="Title" />
            <asp:HyperLinkField DataTextField="UserName" DataNavigateUrlFields="UserID" DataNavigateUrlFormatString="ProfilePage.aspx?UID={0}" HeaderText="Member" />
            <asp:ImageField DataImageUrlField="Picture" HeaderText="Picture" ControlStyle-Width="100" />
            <asp:BoundField DataField="Weight" HeaderText="Weight (Kgs)" />
            <asp:BoundField DataField="EntryDate" HeaderText="Date" DataFormatString="{0:d}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="dsProgressByTag" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT DISTINCT ID, UserID, UserName, Title, Description, Picture, Weight, EntryDate FROM ProgressTagView WHERE Tag = ? ORDER BY ID DESC">
        <SelectParameters>
            <asp:QueryStringParameter Name="Tag" QueryStringField="Tag" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
