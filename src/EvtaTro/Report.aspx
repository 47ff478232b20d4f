<%@ Page AutoEventWireup="false" Inherits="ValraTia.Report" %>
<html>
<head><title>Reports</title></head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large" /><br />
  <asp:Label id="Label1" runat="server">Choose a report:</asp:Label><br />
  <asp:Button id="BtnBirthday" runat="server" Text="Birthday" />
  <asp:Button id="BtnAttendance" runat="server" Text="Attendance" />
  <asp:Button id="Button1" runat="server" Text="Graduation Plan" />
</form>
</body>
</html>
