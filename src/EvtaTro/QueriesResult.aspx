<%@ Page AutoEventWireup="false" Inherits="ValraTia.QueriesResult" %>
<html>
<head><title>Search results</title></head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large">The Queries Results</asp:Label><br />
  <asp:Label id="lblResult" runat="server" /><br />
  <asp:Label id="lblMoreColumn" runat="server">More columns:</asp:Label>
  <asp:DropDownList id="DDLview" runat="server" />
  <asp:DataGrid id="DataGridGroup" runat="server" AutoGenerateColumns="False" CellPadding="3">
    <HeaderStyle Font-Bold="True" />
    <Columns>
      <asp:TemplateColumn>
        <ItemTemplate>
          <asp:LinkButton runat="server" Text="Details" OnCommand="ItemCommand" CommandArgument='<%# DataBinder.Eval(Container.DataItem, "STU_ID") %>' />
        </ItemTemplate>
      </asp:TemplateColumn>
      <asp:BoundColumn DataField="STU_ID" HeaderText="Student ID" />
      <asp:BoundColumn DataField="STU_FNAME" HeaderText="First Name" />
      <asp:BoundColumn DataField="STU_LNAME" HeaderText="Last Name" />
      <asp:BoundColumn DataField="STU_ADDRESS" HeaderText="Address" />
      <asp:BoundColumn DataField="STU_ZIP_CODE" HeaderText="Zip Code" />
      <asp:BoundColumn DataField="STU_PHONE" HeaderText="Phone" />
      <asp:BoundColumn DataField="STU_DOB" HeaderText="Date of Birth" />
      <asp:BoundColumn DataField="STU_GUARDIAN_NAME" HeaderText="Guardian" />
      <asp:BoundColumn DataField="STU_HIGH_SCHOOL_ENTRY" HeaderText="High School Entry" />
      <asp:BoundColumn DataField="STU_CLASS" HeaderText="Grade" />
      <asp:BoundColumn DataField="STU_WORK_PROGRAM" HeaderText="Work Program" />
      <asp:BoundColumn DataField="STU_CHILD" HeaderText="Children" />
      <asp:BoundColumn DataField="STU_NURSERY" HeaderText="Nursery" />
      <asp:BoundColumn DataField="STU_ENTRY_DATE" HeaderText="Entry Date" />
      <asp:BoundColumn DataField="STU_ACTIVE" HeaderText="Active" />
      <asp:BoundColumn DataField="STU_SPECIAL_ED" HeaderText="Special Education" />
      <asp:TemplateColumn />
      <asp:TemplateColumn />
    </Columns>
  </asp:DataGrid>
</form>
</body>
</html>
