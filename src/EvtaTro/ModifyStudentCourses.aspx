<%@ Page AutoEventWireup="false" Inherits="ValraTia.ModifyStudentCourses" %>
<html>
<head><title>Course record</title></head>
<body>
<form runat="server">
  <asp:Label id="lblTitle" runat="server" Font-Bold="True" Font-Size="Large" /><br />
  <asp:Label id="lblModifyInfo" runat="server" /><br />
  <asp:Label id="lblModifyGroup" runat="server">Records:</asp:Label>
  <asp:Button id="BtnStudentRecord" runat="server" Text="Student Record" />
  <asp:Button id="BtnCourseRecord" runat="server" Text="Course Record" />
  <asp:Button id="BtnProjectRecord" runat="server" Text="Project Record" />
  <asp:Button id="BtnSelectDifferentStu" runat="server" Text="Select a Different Student" />
  <asp:TextBox id="SortState" runat="server" Visible="False" />
  <table cellpadding="2">
  <tr><td><asp:Label id="lblSubject" runat="server">Subject</asp:Label></td><td><asp:Label id="lblDate" runat="server">Date</asp:Label></td><td><asp:Label id="lblSubject2" runat="server">Subject</asp:Label></td><td><asp:Label id="lblDate2" runat="server">Date</asp:Label></td></tr>
  <tr><td><asp:Label id="lblEnglish" runat="server" Font-Bold="True">English (4 credits)</asp:Label></td><td></td><td><asp:Label id="lblScienceCredit" runat="server" Font-Bold="True">Science (2 credits)</asp:Label></td><td></td></tr>
  <tr><td><asp:CheckBox id="CheckBoxGrade9" runat="server" /> <asp:Label id="lblGrade9" runat="server">English 9</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxBiology" runat="server" /> <asp:Label id="lblBiology" runat="server">Biology</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxGrade10" runat="server" /> <asp:Label id="lblGrade10" runat="server">English 10</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxIPC" runat="server" /> <asp:Label id="lblIPC" runat="server">IPC</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxGrade11" runat="server" /> <asp:Label id="lblGrade11" runat="server">English 11</asp:Label></td><td>________</td><td><asp:Label id="lblScience_WH_WG" runat="server" Font-Bold="True">Science / WH / WG (1 credit)</asp:Label></td><td></td></tr>
  <tr><td><asp:CheckBox id="CheckBoxGrade12" runat="server" /> <asp:Label id="lblGrade12" runat="server">English 12</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxScience_WH_WG" runat="server" /> <asp:Label id="ID_Science_WH_WG" runat="server">Science, WH or WG</asp:Label></td><td>________</td></tr>
  <tr><td><asp:Label id="lblPE" runat="server" Font-Bold="True">Physical Education (1.5 credits)</asp:Label></td><td></td><td><asp:Label id="lblHealth" runat="server" Font-Bold="True">Health (0.5 credit)</asp:Label></td><td></td></tr>
  <tr><td><asp:CheckBox id="CheckBoxPE1" runat="server" /> <asp:Label id="lbl05credit1" runat="server">PE 0.5 credit</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxHealth" runat="server" /> <asp:Label id="lblHealth2" runat="server">Health</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxPE2" runat="server" /> <asp:Label id="lbl05credit2" runat="server">PE 0.5 credit</asp:Label></td><td>________</td><td><asp:Label id="lblSpeech" runat="server" Font-Bold="True">Speech (0.5 credit)</asp:Label></td><td></td></tr>
  <tr><td><asp:CheckBox id="CheckBoxPE3" runat="server" /> <asp:Label id="lbl05credit3" runat="server">PE 0.5 credit</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxSpeech" runat="server" /> <asp:Label id="lblSpeech2" runat="server">Speech</asp:Label></td><td>________</td></tr>
  <tr><td><asp:Label id="lblMathematics" runat="server" Font-Bold="True">Mathematics (3 credits)</asp:Label></td><td></td><td><asp:Label id="lblDesktopPublishing" runat="server" Font-Bold="True">Technology (1 credit)</asp:Label></td><td></td></tr>
  <tr><td><asp:CheckBox id="CheckBoxAlgebraI" runat="server" /> <asp:Label id="lblAlgebraI" runat="server">Algebra I</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxDesktop" runat="server" /> <asp:Label id="lblDesktopPublishing2" runat="server">Desktop Publishing</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxAlgebraIIMMA" runat="server" /> <asp:Label id="lblAlgebraIIMMA" runat="server">Algebra II / MMA</asp:Label></td><td>________</td><td><asp:Label id="lblElectives" runat="server" Font-Bold="True">Electives (6 credits)</asp:Label></td><td></td></tr>
  <tr><td><asp:CheckBox id="CheckBoxGeometry" runat="server" /> <asp:Label id="lblGeometry" runat="server">Geometry</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxElective1" runat="server" /> <asp:Label id="ID_Elective_1" runat="server">Elective 1</asp:Label></td><td>________</td></tr>
  <tr><td><asp:Label id="lblSocialStudiesCredit" runat="server" Font-Bold="True">Social Studies (3.5 credits)</asp:Label></td><td></td><td><asp:CheckBox id="CheckBoxElective2" runat="server" /> <asp:Label id="ID_Elective_2" runat="server">Elective 2</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxUSHistory" runat="server" /> <asp:Label id="lblUSHistory" runat="server">US History</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxElective3" runat="server" /> <asp:Label id="ID_Elective_3" runat="server">Elective 3</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxWH_WG" runat="server" /> <asp:Label id="lblWH_WG" runat="server">World History / World Geography</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxElective4" runat="server" /> <asp:Label id="ID_Elective_4" runat="server">Elective 4</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxGovernment" runat="server" /> <asp:Label id="lblGovernment" runat="server">Government</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxElective5" runat="server" /> <asp:Label id="ID_Elective_5" runat="server">Elective 5</asp:Label></td><td>________</td></tr>
  <tr><td><asp:CheckBox id="CheckBoxEconomics" runat="server" /> <asp:Label id="lblEconomics" runat="server">Economics</asp:Label></td><td>________</td><td><asp:CheckBox id="CheckBoxElective6" runat="server" /> <asp:Label id="ID_Elective_6" runat="server">Elective 6</asp:Label></td><td>________</td></tr>
  </table>
</form>
</body>
</html>
