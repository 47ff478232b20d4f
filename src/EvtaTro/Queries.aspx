<%@ Page AutoEventWireup="false" Inherits="ValraTia.Queries" %>
<html>
<head><title>Group search</title></head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large" /><br />
  <asp:Label id="Label3" runat="server">Pick a category, then an item to add it to the search. Click an item on the right to remove it.</asp:Label>
  <table>
    <tr>
      <td><asp:Label id="lblLeft" runat="server">Categories</asp:Label></td>
      <td><asp:Label id="lblMid" runat="server">Items</asp:Label></td>
      <td><asp:Label id="lblRight" runat="server">Search for</asp:Label></td>
    </tr>
    <tr>
      <td><asp:ListBox id="LeftListBox" runat="server" AutoPostBack="True" Rows="8" /></td>
      <td><asp:ListBox id="MidListBox" runat="server" AutoPostBack="True" Rows="8" /></td>
      <td><asp:ListBox id="RightListBox" runat="server" AutoPostBack="True" Rows="8" /></td>
    </tr>
  </table>
  <asp:Label id="Label9" runat="server">Number of credits:</asp:Label>
  <asp:DropDownList id="MathDDL" runat="server" AutoPostBack="True" />
  <asp:TextBox id="TextBoxOne" runat="server" Columns="5" />
  <asp:Label id="lblDash" runat="server" Visible="False">-</asp:Label>
  <asp:TextBox id="TextBoxTwo" runat="server" Columns="5" Visible="False" />
  <asp:RegularExpressionValidator id="RegularExpressionValidator1" runat="server" ControlToValidate="TextBoxOne" ValidationExpression="\d*\.?\d*" ErrorMessage="Please enter a number." /><br />
  <asp:Label id="Label10" runat="server">Number of projects:</asp:Label>
  <asp:DropDownList id="MathDDL2" runat="server" AutoPostBack="True" />
  <asp:TextBox id="TextBoxThree" runat="server" Columns="5" />
  <asp:Label id="lblDash2" runat="server" Visible="False">-</asp:Label>
  <asp:TextBox id="TextBoxFour" runat="server" Columns="5" Visible="False" />
  <asp:RegularExpressionValidator id="RegularExpressionValidator2" runat="server" ControlToValidate="TextBoxThree" ValidationExpression="\d*\.?\d*" ErrorMessage="Please enter a number." /><br />
  <asp:Label id="Label11" runat="server">Sort by:</asp:Label>
  <asp:DropDownList id="DropDownList1" runat="server" />
  <asp:Label id="Label2" runat="server">Note:</asp:Label>
  <asp:TextBox id="TextBox1" runat="server" /><br />
  <asp:Label id="Label12" runat="server" />
  <asp:Button id="BtnGoogleIt" runat="server" Text="Search" />
  <asp:Button id="BtnClear" runat="server" Text="Clear" />
</form>
</body>
</html>
