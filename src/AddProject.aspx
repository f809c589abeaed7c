<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="AddProject.aspx.vb" Inherits="ArduinoPlayground.AddProject" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Add a project - Arduino Playground</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:CustomValidator ID="cvalidator_all" runat="server" />
        <table>
            <tr>
                <td><asp:Label ID="lbl_ProjectTitle" runat="server" Text="Title" AssociatedControlID="txtbox_ProjectTitle" /></td>
                <td><asp:TextBox ID="txtbox_ProjectTitle" runat="server" /></td>
            </tr>
            <tr>
                <td><asp:Label ID="lbl_Difficulty" runat="server" Text="Difficulty" AssociatedControlID="ddl_Difficulty" /></td>
                <td>
                    <asp:DropDownList ID="ddl_Difficulty" runat="server">
                        <asp:ListItem>Easy</asp:ListItem>
                        <asp:ListItem>Medium</asp:ListItem>
                        <asp:ListItem>Hard</asp:ListItem>
                    </asp:DropDownList>
                </td>
            </tr>
            <tr>
                <td><asp:Label ID="lbl_costs" runat="server" Text="Costs" AssociatedControlID="ddl_Costs" /></td>
                <td>
                    <asp:DropDownList ID="ddl_Costs" runat="server">
                        <asp:ListItem>Under 20</asp:ListItem>
                        <asp:ListItem>20 to 50</asp:ListItem>
                        <asp:ListItem>Over 50</asp:ListItem>
                    </asp:DropDownList>
                </td>
            </tr>
            <tr>
                <td><asp:Label ID="lbl_Durations" runat="server" Text="Duration" AssociatedControlID="ddl_Durations" /></td>
                <td>
                    <asp:DropDownList ID="ddl_Durations" runat="server">
                        <asp:ListItem>An hour</asp:ListItem>
                        <asp:ListItem>A day</asp:ListItem>
                        <asp:ListItem>A week</asp:ListItem>
                    </asp:DropDownList>
                </td>
            </tr>
            <tr>
                <td><asp:Label ID="lbl_Components" runat="server" Text="Components" AssociatedControlID="txtbox_Components" /></td>
                <td><asp:Label ID="lbl_Instructions" runat="server" Text="Instructions" AssociatedControlID="txtBox_Instructions" /></td>
            </tr>
            <tr>
                <td><asp:TextBox ID="txtbox_Components" runat="server" TextMode="MultiLine" /></td>
                <td><asp:TextBox ID="txtBox_Instructions" runat="server" TextMode="MultiLine" /></td>
            </tr>
            <tr>
                <td><asp:Label ID="lbl_Preview" runat="server" Text="Preview picture" AssociatedControlID="fu_Preview" /></td>
                <td><asp:FileUpload ID="fu_Preview" runat="server" /></td>
            </tr>
        </table>
        <asp:Button ID="btn_Submit" runat="server" Text="Submit" />
    </form>
</body>
</html>
