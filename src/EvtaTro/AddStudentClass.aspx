<%@ Page AutoEventWireup="false" Inherits="ValraTia.AddStudentClass" %>
<html>
<head><title>Add classes</title></head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large">Add Courses for</asp:Label>
  <asp:Label id="lblStudent" runat="server" Font-Bold="True" Font-Size="Large" /><br />
  <asp:Label id="lblCourse" runat="server">Course:</asp:Label>
  <asp:DropDownList id="DDLCourses" runat="server" />
  <asp:Label id="lblDateCRS" runat="server">Date:</asp:Label>
  <asp:TextBox id="TxtCRSDate" runat="server" Columns="10" />
  <asp:CheckBox id="CheckBoxPassed" runat="server" Text="Passed" />
  <asp:Button id="BtnAddCLS" runat="server" Text="Add" /><br />
  <asp:DataGrid id="DataGridClass" runat="server" AutoGenerateColumns="False" CellPadding="3">
    <HeaderStyle Font-Bold="True" />
    <Columns>
      <asp:BoundColumn DataField="CRS_ID" HeaderText="Course ID" />
      <asp:BoundColumn DataField="CRS_NAME" HeaderText="Course" />
      <asp:BoundColumn DataField="CLS_DATE" HeaderText="Date" />
      <asp:BoundColumn DataField="PASS" HeaderText="Passed" />
    </Columns>
  </asp:DataGrid>
</form>
</body>
</html>
