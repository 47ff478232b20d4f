<%@ Page AutoEventWireup="false" Inherits="ValraTia.Search" %>
<html>
<head><title>Search</title></head>
<body>
<form runat="server">
  <asp:Label id="Label2" runat="server" Font-Bold="True" Font-Size="Large">Search</asp:Label><br />
  <asp:Button id="BtnSpecificSearch" runat="server" Text="Individual" />
  <asp:Button id="BtnGroupSearch" runat="server" Text="Group" /><br />
  <asp:Label id="lblAsking" runat="server">What kind of search would you like to perform?</asp:Label><br />
  <asp:LinkButton id="LinkAllStudents" runat="server">All Students</asp:LinkButton><br />
  <asp:LinkButton id="LinkActiveStudents" runat="server">Active Students</asp:LinkButton><br />
  <asp:LinkButton id="LinkInactiveStudents" runat="server">Inactive Students</asp:LinkButton>
</form>
</body>
</html>
