<%@ Page AutoEventWireup="false" Inherits="ValraTia.ModifyStudentSelectDiff" %>
<html>
<head><title>Select a student</title></head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large">Select a Student</asp:Label><br />
  <asp:Label id="Label1" runat="server">Option 1: type the student ID:</asp:Label>
  <asp:TextBox id="txtStudentID" runat="server" /><br />
  <asp:Label id="Label3" runat="server">Option 2: pick the student from the list:</asp:Label>
  <asp:DropDownList id="DDLStudents" runat="server" /><br />
  <asp:Label id="Label4" runat="server">List:</asp:Label>
  <asp:CheckBox id="CheckboxAllStudent" runat="server" AutoPostBack="True" Text="All students" />
  <asp:CheckBox id="CheckBoxActive" runat="server" AutoPostBack="True" Text="Active" />
  <asp:CheckBox id="CheckBoxInactive" runat="server" AutoPostBack="True" Text="Inactive" /><br />
  <asp:Button id="BtnStudentRecord" runat="server" Text="Student Record" />
  <asp:Button id="BtnCourseRecord" runat="server" Text="Course Record" />
  <asp:Button id="BtnProjectRecord" runat="server" Text="Project Record" /><br />
  <asp:Label id="lblInfo" runat="server" />
  <asp:TextBox id="SortState2" runat="server" Visible="False" />
</form>
</body>
</html>
