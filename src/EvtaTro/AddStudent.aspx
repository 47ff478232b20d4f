<%@ Page AutoEventWireup="false" Inherits="ValraTia.AddStudent" %>
<html>
<head><title>Add a student</title></head>
<body>
<form runat="server">
  <asp:Label id="Label3" runat="server" Font-Bold="True" Font-Size="Large">Add a New Student</asp:Label><br />
  <asp:Label id="lblTitle" runat="server">Fields marked * must be filled out.</asp:Label>
  <table>
    <tr><td><asp:Label id="lblStudentID" runat="server">* Student ID:</asp:Label></td>
        <td><asp:TextBox id="TxtStudentID" runat="server" /> <asp:Label id="lbl361" runat="server">(for example 123-45-6789)</asp:Label></td></tr>
    <tr><td><asp:Label id="lblFirstName" runat="server">* First name:</asp:Label></td>
        <td><asp:TextBox id="TxtFirstName" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblLastName" runat="server">* Last name:</asp:Label></td>
        <td><asp:TextBox id="TxtLastName" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblAddress" runat="server">Address:</asp:Label></td>
        <td><asp:TextBox id="TxtAddress" runat="server" /></td></tr>
    <tr><td><asp:Label id="lblZipCode" runat="server">Zip code:</asp:Label></td>
        <td><asp:TextBox id="TxtZipCode" runat="server" />
            <asp:RegularExpressionValidator id="RegularExpressionValidator3" runat="server" ControlToValidate="TxtZipCode" ValidationExpression="\d{5}(-\d{4})?" ErrorMessage="Invalid zip code." /></td></tr>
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
    <tr><td><asp:Label id="Label1" runat="server">Grade:</asp:Label></td>
        <td><asp:DropDownList id="DDL_Grade" runat="server" /></td></tr>
    <tr><td><asp:Label id="Label2" runat="server">Other:</asp:Label></td>
        <td><asp:CheckBox id="CheckBoxEnrollWorkProgram" runat="server" Text="Enrolled in work program" />
            <asp:CheckBox id="CheckboxChildren" runat="server" Text="Has children" />
            <asp:CheckBox id="CheckboxNursery" runat="server" Text="School nursery" /></td></tr>
    <tr><td><asp:Label id="Label4" runat="server">TAKS passed:</asp:Label></td>
        <td><asp:Label id="Label5" runat="server">9th:</asp:Label>
            <asp:CheckBox id="CheckboxTAKS9Reading" runat="server" Text="Reading" />
            <asp:CheckBox id="CheckboxTAKS9Math" runat="server" Text="Math" /><br />
            <asp:Label id="Label6" runat="server">10th:</asp:Label>
            <asp:CheckBox id="CheckboxTAKS10ELA" runat="server" Text="ELA" />
            <asp:CheckBox id="CheckboxTAKS10Math" runat="server" Text="Math" />
            <asp:CheckBox id="CheckboxTAKS10Sci" runat="server" Text="Science" />
            <asp:CheckBox id="CheckboxTAKS10SS" runat="server" Text="Social Studies" /><br />
            11th:
            <asp:CheckBox id="CheckboxTAKS11ELA" runat="server" Text="ELA" />
            <asp:CheckBox id="CheckboxTAKS11Math" runat="server" Text="Math" />
            <asp:CheckBox id="CheckboxTAKS11SCI" runat="server" Text="Science" />
            <asp:CheckBox id="CheckboxTAKS11SS" runat="server" Text="Social Studies" /></td></tr>
  </table>
  <asp:Button id="BtnSubmit" runat="server" Text="Save" />
  <asp:Button id="BtnClear" runat="server" Text="Clear" CausesValidation="False" />
</form>
</body>
</html>
