<%@ Page AutoEventWireup="false" Inherits="ValraTia.login" %>
<html>
<head><title>Log in</title></head>
<body>
<form id="Form1" runat="server">
  <asp:Label id="Label2" runat="server" Font-Bold="True" Font-Size="Large">Staff log in</asp:Label><br />
  <asp:Label id="label1" runat="server">User name:</asp:Label>
  <asp:TextBox id="TxtUserName" runat="server" /><br />
  <asp:Label id="Label3" runat="server">Password:</asp:Label>
  <asp:TextBox id="TxtPassword" runat="server" TextMode="Password" /><br />
  <asp:Button id="BtnLogon" runat="server" Text="Log in" />
  <asp:Label id="lblCheck" runat="server" ForeColor="Red" Visible="False" /><br />
  <a href="Registeration.aspx">Register</a>
</form>
</body>
</html>
