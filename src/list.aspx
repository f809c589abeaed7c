<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="list.aspx.vb" Inherits="ArduinoPlayground.ProjectList" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Projects - Arduino Playground</title>
</head>
<body>
    <form id="form1" runat="server">
        <a href="AddProject.aspx">Add a project</a>
        <asp:SqlDataSource ID="Project_SqlDataSource" runat="server" ConnectionString="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString %>"
            ProviderName="<%$ ConnectionStrings:ArduinoPlaygroundConnectionString.ProviderName %>" SelectCommand="SELECT ID, Title, Author FROM Project" />
        <asp:GridView ID="GridView1" runat="server" DataSourceID="Project_SqlDataSource" AutoGenerateColumns="False">
            <Columns>
                <asp:HyperLinkField HeaderText="Title" DataTextField="Title" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="details.aspx?ID={0}" />
                <asp:BoundField HeaderText="Author" DataField="Author" />
            </Columns>
        </asp:GridView>
    </form>
</body>
</html>
