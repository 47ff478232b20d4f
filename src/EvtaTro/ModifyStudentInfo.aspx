<%@ Page AutoEventWireup="false" Inherits="ValraTia.Modify" %>
<html>
<head>
<title>Student record</title>
<script type="text/javascript">
function UpdateConfirm() { return confirm("Do you want to save the changes to this student?"); }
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
  <asp:Button id="BtnSelectDifferentStu" runat="server" Text="Select a Different Student" />
  <table>
    <tr><td><asp:Label id="lblStudentID" runat="server">* Student ID:</asp:Label></td>
        <td><asp:TextBox id="TxtStudentID" runat="server" AutoPostBack="True" /> <asp:Label id="lbl361" runat="server">(type another ID to load that student)</asp:Label></td></tr>
    <tr><td><asp:Label id="lblFirstName" runat="server">* First name:</asp:Label></td>
        <td><asp:TextBox id="TxtFirstName" runat="server" /><asp:TextBox id="TxtFirstNameM" runat="server" Visible="False" /></td></tr>
    <tr><td><asp:Label id="lblLastName" runat="server">* Last name:</asp:Label></td>
        <td><asp:TextBox id="TxtLastName" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblAddress" runat="server">Address:</asp:Label></td>
        <td><asp:TextBox id="TxtAddress" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblZipCode" runat="server">Zip code:</asp:Label></td>
        <td><asp:TextBox id="TxtZipCode" runat="server" />
            <asp:RegularExpressionValidator id="REzip" runat="server" ControlToValidate="TxtZipCode" ValidationExpression="\d{5}(-\d{4})?" ErrorMessage="Invalid zip code." /></td></tr>
    <tr><td><asp:Label id="lblPhoneNumber" runat="server">Phone number:</asp:Label></td>
        <td><asp:TextBox id="TxtPhoneNumber1" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblGuardianName" runat="server">Parent / guardian name:</asp:Label></td>
        <td><asp:TextBox id="TxtGuardianName" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblDOB" runat="server">Date of birth:</asp:Label></td>
        <td><asp:DropDownList id="DDL_DOB_Month" runat="server" /> <asp:DropDownList id="DDL_DOB_Day" runat="server" /> <asp:DropDownList id="DDL_DOB_Year" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblHighSchoolEntryDate" runat="server">High school entry date:</asp:Label></td>
        <td><asp:DropDownList id="DDL_HS_EntryDateMonth" runat="server" /> <asp:DropDownList id="DDL_HS_EntryDateDay" runat="server" /> <asp:DropDownList id="DDL_HS_EntryDateYear" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblQuarinorEntryDate" runat="server">Quarinor entry date:</asp:Label></td>
        <td><asp:DropDownList id="DDL_Quarinor_EntryDateMonth" runat="server" /> <asp:DropDownList id="DDL_Quarinor_EntryDateDay" runat="server" /> <asp:DropDownList id="DDL_Quarinor_EntryDateYear" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblGrade" runat="server">Grade:</asp:Label></td>
        <td><asp:DropDownList id="DDL_Grade" runat="server" /></td></tr>
    <tr><td></td>
        <td><asp:CheckBox id="CheckBoxEnrollWorkProgram" runat="server" Text="Enrolled in work program" />
            <asp:CheckBox id="CheckboxChildren" runat="server" Text="Has children" />
            <asp:CheckBox id="CheckboxNursery" runat="server" Text="School nursery" /></td></tr>
  </table>
  <asp:Button id="BtnUpdate" runat="server" Text="Update" />
  <asp:Button id="BtnDelete" runat="server" Text="Delete" CausesValidation="False" />
  <asp:Label id="lblDelete" runat="server" ForeColor="Red" />
</form>
</body>
</html>
