<%@ Page Title="Edit Profile" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="AddProfile.aspx.vb" Inherits="WeightLossProject.AddProfile" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2>Edit Profile</h2>
    <p>
        <asp:Label ID="lblNames" runat="server" AssociatedControlID="txtNames" Text="Name:" />
        <asp:TextBox ID="txtNames" runat="server" />
        <asp:RequiredFieldValidator ID="rfv_txtNames" runat="server" ControlToValidate="txtNames" ErrorMessage="Enter your name." />
    </p>
    <p>
        <asp:Label ID="lblAge" runat="server" AssociatedControlID="txtAge" Text="Age:" />
        <asp:TextBox ID="txtAge" runat="server" />
        <asp:RequiredFieldValidator ID="rfv_txtAge" runat="server" ControlToValidate="txtAge" ErrorMessage="Enter your age." />
    </p>
    <p>
        <asp:Label ID="Label1" runat="server" Text="Gender:" />
        <asp:RequiredFieldValidator ID="rfv_cblGender" runat="server" ControlToValidate="cblGender" ErrorMessage="Choose your gender." />
        <asp:RadioButtonList ID="cblGender" runat="server" RepeatDirection="Horizontal">
            <asp:ListItem Value="Male">Male</asp:ListItem>
            <asp:ListItem Value="Female">Female</asp:ListItem>
        </asp:RadioButtonList>
    </p>
    <p>
        <asp:Label ID="lblPicture" runat="server" AssociatedControlID="fuPicture" Text="Picture:" />
        <asp:FileUpload ID="fuPicture" runat="server" />
        <asp:Label ID="lblCurrentPicture" runat="server" Text="Current picture:" />
        <asp:Image ID="myPicture" runat="server" ImageUrl="~/images/blank.jpg" Width="200" AlternateText="Current picture" />
    </p>
    <p>
        <asp:Label ID="lblDescription" runat="server" AssociatedControlID="txtDescription" Text="About me:" />
        <asp:TextBox ID="txtDescription" runat="server" TextMode="MultiLine" Rows="5" Columns="40" />
        <asp:RequiredFieldValidator ID="rfvTxtDescription" runat="server" ControlToValidate="txtDescription" ErrorMessage="Enter a description." />
    </p>
    <p>
        <asp:Label ID="lblLocation" runat="server" AssociatedControlID="txtLocation" Text="Country:" />
        <asp:DropDownList ID="txtLocation" runat="server" DataSourceID="dsCountries" DataTextField="CountryName" DataValueField="CountryName" AppendDataBoundItems="true">
            <asp:ListItem Value="">-- Choose --</asp:ListItem>
        </asp:DropDownList>
        <asp:SqlDataSource ID="dsCountries" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
            SelectCommand="SELECT ID, CountryName FROM tblCountries ORDER BY CountryName" />
        <asp:RequiredFieldValidator ID="rfv_txtLocation" runat="server" ControlToValidate="txtLocation" ErrorMessage="Choose your country." />
    </p>
    <p>
        <asp:Label ID="lblWeight" runat="server" AssociatedControlID="txtWeight" Text="Weight (kg):" />
        <asp:TextBox ID="txtWeight" runat="server" />
        <asp:RequiredFieldValidator ID="rfv_txtWeight" runat="server" ControlToValidate="txtWeight" ErrorMessage="Enter your weight." />
        <asp:RangeValidator ID="rv_txtWeight" runat="server" ControlToValidate="txtWeight" Type="Double" MinimumValue="20" MaximumValue="400" ErrorMessage="Weight must be 20 to 400 kg." />
    </p>
    <p>
        <asp:Label ID="lblHeight" runat="server" AssociatedControlID="txtHeight" Text="Height (m):" />
        <asp:TextBox ID="txtHeight" runat="server" />
        <asp:RequiredFieldValidator ID="rfv_txtHeight" runat="server" ControlToValidate="txtHeight" ErrorMessage="Enter your height." />
        <asp:RangeValidator ID="rv_txtHeight" runat="server" ControlToValidate="txtHeight" Type="Double" MinimumValue="0.5" MaximumValue="2.7" ErrorMessage="Height must be 0.5 to 2.7 m." />
    </p>
    <p>
        <asp:Label ID="lblTargetWeight" runat="server" AssociatedControlID="txtTargetWeight" Text="Target weight (kg):" />
        <asp:TextBox ID="txtTargetWeight" runat="server" />
        <asp:RequiredFieldValidator ID="rfvTargetWeight" runat="server" ControlToValidate="txtTargetWeight" ErrorMessage="Enter your target weight." />
        <asp:RangeValidator ID="rvTargetWeight" runat="server" ControlToValidate="txtTargetWeight" Type="Double" MinimumValue="20" MaximumValue="400" ErrorMessage="Target weight must be 20 to 400 kg." />
    </p>
    <p>
        <asp:Label ID="lblEmail" runat="server" AssociatedControlID="txtEmail" Text="Email:" />
        <asp:TextBox ID="txtEmail" runat="server" />
        <asp:RequiredFieldValidator ID="rfv_txtEmail" runat="server" ControlToValidate="txtEmail" ErrorMessage="Enter your email." />
    </p>
    <p>
        <asp:Label ID="lblWebsite" runat="server" AssociatedControlID="txtWebsite" Text="Website:" />
        <asp:TextBox ID="txtWebsite" runat="server" />
    </p>
    <p>
        <asp:Label ID="lblbgColor" runat="server" AssociatedControlID="ddlbgColor" Text="Background colour:" />
        <asp:DropDownList ID="ddlbgColor" runat="server">
            <asp:ListItem Value="White">White</asp:ListItem>
            <asp:ListItem Value="LightBlue">Light blue</asp:ListItem>
            <asp:ListItem Value="LightGreen">Light green</asp:ListItem>
            <asp:ListItem Value="LightPink">Light pink</asp:ListItem>
            <asp:ListItem Value="LightYellow">Light yellow</asp:ListItem>
            <asp:ListItem Value="Lavender">Lavender</asp:ListItem>
        </asp:DropDownList>
    </p>
    <asp:Button ID="btnAddProfile" runat="server" Text="Save Profile" />
    <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
</asp:Content>
