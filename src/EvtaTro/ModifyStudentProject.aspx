<%@ Page AutoEventWireup="false" Inherits="ValraTia.ModifyStudentProject" %>
<html>
<head>
<title>Project record</title>
<script type="text/javascript">
function DeleteConfirm() { return confirm("Do you want to delete this project?"); }
</script>
</head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large" /><br />
  <asp:Label id="lblModifyInfo" runat="server" /><br />
  <asp:Label id="lblModifyGroup" runat="server">Records:</asp:Label>
  <asp:Button id="BtnStudentRecord" runat="server" Text="Student Record" />
  <asp:Button id="BtnCourseRecord" runat="server" Text="Course Record" />
  <asp:Button id="BtnProjectRecord" runat="server" Text="Project Record" />
  <asp:Button id="BtnSelectDifferentStu" runat="server" Text="Select a Different Student" /><br />
  <asp:CheckBox id="CheckBoxShowPassed" runat="server" AutoPostBack="True" Text="Show passed only" />
  <asp:CheckBox id="CheckBoxShowFailed" runat="server" AutoPostBack="True" Text="Show failed only" />
  <asp:DataGrid id="DataGridProject" runat="server" AllowPaging="True" PageSize="10" AllowSorting="True" AutoGenerateColumns="True" CellPadding="3">
    <HeaderStyle Font-Bold="True" />
    <Columns>
      <asp:TemplateColumn>
        <ItemTemplate>
          <asp:LinkButton id="cmdDel" runat="server" CommandName="Delete" Text="Delete" />
        </ItemTemplate>
      </asp:TemplateColumn>
    </Columns>
  </asp:DataGrid>
  <asp:Label id="lblProject1" runat="server" Font-Bold="True">Add a project</asp:Label><br />
  <asp:Label id="lblProject2" runat="server">Project:</asp:Label>
  <asp:DropDownList id="DDLProjects" runat="server" />
  <asp:Label id="lblDateProj" runat="server">Date:</asp:Label>
  <asp:TextBox id="TxtProjDate" runat="server" Columns="10" />
  <asp:Button id="BtnAddProject" runat="server" Text="Add" /><br />
  <asp:Label id="lblProject3" runat="server">Click a column heading to sort.</asp:Label>
  <asp:TextBox id="SortState" runat="server" Visible="False" />
  <asp:TextBox id="SortState2" runat="server" Visible="False" />
</form>
</body>
</html>
