<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="Login.aspx.vb" Inherits="ArduinoPlayground.LoginPage" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Sign in - Arduino Playground</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:Login ID="Login1" runat="server" />
    </form>
</body>
</html>
