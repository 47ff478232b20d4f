<%@ Page AutoEventWireup="false" Inherits="ValraTia.Navigation" %>
<html>
<head>
<title>Menu</title>
<style type="text/css">a { display: block; } .sub { margin-left: 12px; } .sub2 { margin-left: 24px; }</style>
<script type="text/javascript">
function LogoutConfirm() { return confirm("Do you want to log out?"); }
</script>
</head>
<body>
<form runat="server">
  <asp:LinkButton id="MainLink" runat="server">Main</asp:LinkButton>
  <asp:LinkButton id="SearchLink" runat="server">Search</asp:LinkButton>
  <asp:LinkButton CssClass="sub" id="GrpSrchLink" runat="server" Visible="False">Group</asp:LinkButton>
  <asp:LinkButton CssClass="sub2" id="ActiveGrpSrchLink" runat="server" Visible="False">Active</asp:LinkButton>
  <asp:LinkButton CssClass="sub2" id="InactiveGrpSrchLink" runat="server" Visible="False">Inactive</asp:LinkButton>
  <asp:LinkButton CssClass="sub2" id="AllGrpSrchLink" runat="server" Visible="False">All</asp:LinkButton>
  <asp:LinkButton CssClass="sub" id="SpcfcSrchLink" runat="server" Visible="False">Specific</asp:LinkButton>
  <asp:LinkButton CssClass="sub2" id="ActiveSpcSrchLink" runat="server" Visible="False">Active</asp:LinkButton>
  <asp:LinkButton CssClass="sub2" id="InactiveSpcSrchLink" runat="server" Visible="False">Inactive</asp:LinkButton>
  <asp:LinkButton CssClass="sub2" id="AllSpcSrchLink" runat="server" Visible="False">All</asp:LinkButton>
  <asp:LinkButton id="ReportLink" runat="server">Reports</asp:LinkButton>
  <asp:LinkButton CssClass="sub" id="RptBirthday" runat="server" Visible="False">Birthday</asp:LinkButton>
  <asp:LinkButton id="AddModifyLink" runat="server">Add/Modify</asp:LinkButton>
  <asp:LinkButton CssClass="sub" id="AddModifyStudent" runat="server" Visible="False">Student</asp:LinkButton>
  <asp:LinkButton CssClass="sub" id="AddModifyProject" runat="server" Visible="False">Project</asp:LinkButton>
  <asp:LinkButton id="LOGOUT" runat="server">Log out</asp:LinkButton>
</form>
</body>
</html>
