<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="Details.aspx.vb" Inherits="ArduinoPlayground.Detail" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Project - Arduino Playground</title>
</head>
<body>
    <form id="form1" runat="server">
        <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
        <asp:SqlDataSource ID="Detail_SqlDataSource" runat="server" ConnectionString="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString %>"
            ProviderName="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString.ProviderName %>" SelectCommand="SELECT * FROM Project WHERE ID = @ID">
            <SelectParameters>
                <asp:QueryStringParameter Name="ID" QueryStringField="ID" />
            </SelectParameters>
        </asp:SqlDataSource>
        <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="Detail_SqlDataSource" AutoGenerateRows="False">
            <Fields>
                <asp:BoundField HeaderText="Title" DataField="Title" />
                <asp:BoundField HeaderText="Author" DataField="Author" />
                <asp:BoundField HeaderText="Difficulty" DataField="Difficulty" />
                <asp:BoundField HeaderText="Costs" DataField="Costs" />
                <asp:BoundField HeaderText="Duration" DataField="Duration" />
                <asp:BoundField HeaderText="Components" DataField="Components" />
                <asp:BoundField HeaderText="Instructions" DataField="Instructions" />
                <asp:ImageField HeaderText="Preview" DataImageUrlField="Preview" />
            </Fields>
        </asp:DetailsView>
        <ajaxToolkit:Rating ID="Rating1" runat="server" />
        <asp:Button ID="btn_Rate" runat="server" Text="Rate" />
        <asp:Button ID="btn_Like" runat="server" Text="Like" />
        <asp:Image ID="img_Like" runat="server" ImageUrl="liked.gif" AlternateText="You like this project" />
        <asp:DropDownList ID="ddl_catagories" runat="server" DataSourceID="Catagories_SqlDataSource1" DataTextField="Name" DataValueField="ID" />
        <asp:SqlDataSource ID="Catagories_SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString %>"
            ProviderName="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString.ProviderName %>" SelectCommand="SELECT ID, Name FROM Catagories" />
        <asp:Button ID="btn_catagory" runat="server" Text="Add category" />
        <p>
            <asp:Label ID="lbl_Title" runat="server" Text="Title" AssociatedControlID="txtbox_Title" />
            <asp:TextBox ID="txtbox_Title" runat="server" />
            <asp:Label ID="lbl_Comment" runat="server" Text="Comment" AssociatedControlID="txtbox_Comment" />
            <asp:TextBox ID="txtbox_Comment" runat="server" TextMode="MultiLine" />
            <asp:Button ID="btn_AddComment" runat="server" Text="Add comment" />
        </p>
        <asp:GridView ID="GridView1" runat="server" DataSourceID="Comment_SqlDataSource" AutoGenerateColumns="False">
            <Columns>
                <asp:BoundField HeaderText="Author" DataField="Author" />
                <asp:BoundField HeaderText="Title" DataField="Title" />
                <asp:BoundField HeaderText="Comment" DataField="CommentBody" />
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="Comment_SqlDataSource" runat="server" ConnectionString="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString %>"
            ProviderName="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString.ProviderName %>" SelectCommand="SELECT Author, Title, CommentBody FROM Comments WHERE Project_fkID = @ID">
            <SelectParameters>
                <asp:QueryStringParameter Name="ID" QueryStringField="ID" />
            </SelectParameters>
        </asp:SqlDataSource>
    </form>
</body>
</html>
