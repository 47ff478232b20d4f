<%@ Page AutoEventWireup="false" Inherits="ValraTia.MainPage" %>
<html>
<head><title>Main page</title></head>
<body>
<form runat="server">
  <asp:Label id="Label3" runat="server" Font-Bold="True" Font-Size="Large">Main page</asp:Label><br />
  <asp:Label id="Label2" runat="server">What would you like to do?</asp:Label><br />
  <asp:Button id="BtnSearch" runat="server" Text="Search" />
  <asp:Button id="BtnReport" runat="server" Text="Report" />
  <asp:Button id="BtnAddNewStudent" runat="server" Text="Add New Student" />
</form>
</body>
</html>
