<%@ Page AutoEventWireup="false" Inherits="ValraTia.Navigation" %>
<html>
<head>
<title>Menu</title>
<script type="text/javascript">
function LogoutConfirm() { return confirm("Do you want to log out?"); }
</script>
</head>
<body>
<form runat="server">
  <asp:LinkButton id="MainLink" runat="server">Main</asp:LinkButton><br />
  <asp:LinkButton id="SearchLink" runat="server">Search</asp:LinkButton><br />
  &nbsp;&nbsp;<asp:LinkButton id="GrpSrchLink" runat="server" Visible="False">Group</asp:LinkButton><br />
  &nbsp;&nbsp;&nbsp;&nbsp;<asp:LinkButton id="ActiveGrpSrchLink" runat="server" Visible="False">Active</asp:LinkButton><br />
  &nbsp;&nbsp;&nbsp;&nbsp;<asp:LinkButton id="InactiveGrpSrchLink" runat="server" Visible="False">Inactive</asp:LinkButton><br />
  &nbsp;&nbsp;&nbsp;&nbsp;<asp:LinkButton id="AllGrpSrchLink" runat="server" Visible="False">All</asp:LinkButton><br />
  &nbsp;&nbsp;<asp:LinkButton id="SpcfcSrchLink" runat="server" Visible="False">Specific</asp:LinkButton><br />
  &nbsp;&nbsp;&nbsp;&nbsp;<asp:LinkButton id="ActiveSpcSrchLink" runat="server" Visible="False">Active</asp:LinkButton><br />
  &nbsp;&nbsp;&nbsp;&nbsp;<asp:LinkButton id="InactiveSpcSrchLink" runat="server" Visible="False">Inactive</asp:LinkButton><br />
  &nbsp;&nbsp;&nbsp;&nbsp;<asp:LinkButton id="AllSpcSrchLink" runat="server" Visible="False">All</asp:LinkButton><br />
  <asp:LinkButton id="ReportLink" runat="server">Reports</asp:LinkButton><br />
  &nbsp;&nbsp;<asp:LinkButton id="RptBirthday" runat="server" Visible="False">Birthday</asp:LinkButton><br />
  <asp:LinkButton id="AddModifyLink" runat="server">Add/Modify</asp:LinkButton><br />
  &nbsp;&nbsp;<asp:LinkButton id="AddModifyStudent" runat="server" Visible="False">Student</asp:LinkButton><br />
  &nbsp;&nbsp;<asp:LinkButton id="AddModifyProject" runat="server" Visible="False">Project</asp:LinkButton><br />
  <asp:LinkButton id="LOGOUT" runat="server">Log out</asp:LinkButton>
</form>
</body>
</html>
