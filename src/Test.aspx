<%@ Page AutoEventWireup="false" Inherits="ValraTia.Test" %>
<html>
<head><title>Signed out</title></head>
<body>
  <asp:Label id="Label1" runat="server">You are signed out.</asp:Label>
  <a href="login.aspx">Log in again</a>
</body>
</html>
