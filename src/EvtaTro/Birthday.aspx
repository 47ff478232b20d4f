<%@ Page AutoEventWireup="false" Inherits="ValraTia.Birthday" %>
<html>
<head><title>Birthday report</title></head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large" /><br />
  <asp:Label id="lblNone" runat="server">No student has a birthday this month.</asp:Label>
  <asp:DataGrid id="DataGridBirthday" runat="server" AutoGenerateColumns="False" CellPadding="3">
    <HeaderStyle Font-Bold="True" />
    <Columns>
      <asp:BoundColumn DataField="STU_ID" HeaderText="Student ID" />
      <asp:BoundColumn DataField="STU_FNAME" HeaderText="First Name" />
      <asp:BoundColumn DataField="STU_LNAME" HeaderText="Last Name" />
      <asp:BoundColumn DataField="STU_DOB" HeaderText="Date of Birth" />
    </Columns>
  </asp:DataGrid>
</form>
</body>
</html>
