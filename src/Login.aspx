<%@ Page Language="C#" Inherits="Login" %>
<!DOCTYPE html>
<html>
<head>
    <title>Care Desk Login</title>
</head>
<body>
    <form id="form1" runat="server">
        <p>User code <asp:TextBox ID="txtUserCode" runat="server" /></p>
        <p>Password <asp:TextBox ID="txtPassword" TextMode="Password" runat="server" /></p>
        <p><asp:Button ID="btnLogin" Text="Login" runat="server" /></p>
        <p><asp:Label ID="lblMessage" runat="server" /></p>
    </form>
</body>
</html>
