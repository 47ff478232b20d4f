<%@ Page AutoEventWireup="false" Inherits="ValraTia.Registeration" %>
<html>
<head><title>Register</title></head>
<body>
<form runat="server">
  <asp:Label id="Label4" runat="server" Font-Bold="True" Font-Size="Large">Register a staff user</asp:Label><br />
  <asp:Label id="Label1" runat="server">User name:</asp:Label>
  <asp:TextBox id="TxtUserName" runat="server" /><br />
  <asp:Label id="Label2" runat="server">Password:</asp:Label>
  <asp:TextBox id="TxtPassword" runat="server" TextMode="Password" /><br />
  <asp:Label id="Label3" runat="server">E-mail:</asp:Label>
  <asp:TextBox id="TxtEmail" runat="server" /><br />
  <asp:Button id="BtnRegister" runat="server" Text="Register" />
  <a href="login.aspx">Log in</a>
</form>
</body>
</html>
