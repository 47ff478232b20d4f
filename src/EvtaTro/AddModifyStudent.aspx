<%@ Page AutoEventWireup="false" Inherits="ValraTia.AddModifyStudent" %>
<html>
<head><title>Add or modify a student</title></head>
<body>
<form runat="server">
  <asp:Label id="Label3" runat="server" Font-Bold="True" Font-Size="Large">Add or modify a student</asp:Label><br />
  <asp:Label id="Label2" runat="server">Add a new student, or change the records of one already saved.</asp:Label><br />
  <asp:Button id="BtnAddStudent" runat="server" Text="Add Student" />
  <asp:Button id="BtnModifyStudent" runat="server" Text="Modify Student" />
</form>
</body>
</html>
