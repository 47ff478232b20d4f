' Builds a group search from three linked list boxes and passes it to a result page in a cookie.
' Page_Load requires the "Track" cookie and fills the category list and the two operator
' drop-downs once. Picking a category in LeftListBox fills MidListBox, picking an entry there
' appends it to RightListBox, and picking an entry in RightListBox removes it again.
' BtnGoogleIt_Click checks the chosen entries, writes them into the "Queries" cookie and redirects
' to QueriesResult.aspx. Each handler works on the list contents built up by earlier postbacks, so
' the order of clicks decides the query.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI.WebControls


Public Class Queries
    Inherits System.Web.UI.Page

	
#Region " Web Form Designer Generated Code "

	'This call is required by the Web Form Designer.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

	End Sub
	Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents RightListBox As System.Web.UI.WebControls.ListBox
    Protected WithEvents MidListBox As System.Web.UI.WebControls.ListBox
    Protected WithEvents LeftListBox As System.Web.UI.WebControls.ListBox
    Protected WithEvents Label9 As System.Web.UI.WebControls.Label
    Protected WithEvents Label10 As System.Web.UI.WebControls.Label
    Protected WithEvents Label11 As System.Web.UI.WebControls.Label
    Protected WithEvents Label12 As System.Web.UI.WebControls.Label
    Protected WithEvents BtnClear As System.Web.UI.WebControls.Button
    ''' <summary>
    ''' MathDDL controls whether TextBoxOne, TextBoxTwo and lblDash are visible, and MathDDL2 does
    ''' the same for TextBoxThree, TextBoxFour and lblDash2.
    ''' </summary>
    Protected WithEvents MathDDL As System.Web.UI.WebControls.DropDownList
    Protected WithEvents TextBoxOne As System.Web.UI.WebControls.TextBox
    Protected WithEvents TextBoxTwo As System.Web.UI.WebControls.TextBox
    Protected WithEvents lblDash As System.Web.UI.WebControls.Label
    Protected WithEvents RegularExpressionValidator1 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents DropDownList1 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents TextBox1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents TextBoxThree As System.Web.UI.WebControls.TextBox
    Protected WithEvents TextBoxFour As System.Web.UI.WebControls.TextBox
    Protected WithEvents RegularExpressionValidator2 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents lblDash2 As System.Web.UI.WebControls.Label
    Protected WithEvents MathDDL2 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents BtnGoogleIt As System.Web.UI.WebControls.Button
    Protected WithEvents lblRight As System.Web.UI.WebControls.Label
    Protected WithEvents lblMid As System.Web.UI.WebControls.Label
    Protected WithEvents lblLeft As System.Web.UI.WebControls.Label

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object
#End Region

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs on every load, postbacks included, which resets the title and colour before
        ' any click handler sets an error. The cookie text comes from the client, hence the HTML
        ' encoding. Without the "Track" cookie the search starts over on the search page.
        If Request.Cookies("Track") Is Nothing Then Response.Redirect("SelectSearch.aspx")
        ' The title shows the "Actvie_Inactive" subkey of the cookie, and the click handlers below
        ' replace it with red error text.
        lblTitle.Text = "Group search within " & Server.HtmlEncode(Request.Cookies("Track")("Actvie_Inactive"))
        lblTitle.ForeColor = Color.Black
        ' Items are added only on the first request, because on postbacks the lists keep their
        ' earlier items and adding them again would duplicate every entry.
        If Not Page.IsPostBack Then
            LeftListBox.Items.Add("Academic Documents")
            LeftListBox.Items.Add("Courses Passed")
            LeftListBox.Items.Add("Courses Needed")
            LeftListBox.Items.Add("TAKS")
            LeftListBox.Items.Add("Grade Level")

            ' The empty first entry is the initial selection, so choosing any real operator counts
            ' as a change and raises MathDDL_SelectedIndexChanged.
            MathDDL.Items.Add("")
            MathDDL.Items.Add("Greater than")
            MathDDL.Items.Add("Less than")
            MathDDL.Items.Add("Equal to")
            MathDDL.Items.Add("Between")

            MathDDL2.Items.Add("")
            MathDDL2.Items.Add("Greater than")
            MathDDL2.Items.Add("Less than")
            MathDDL2.Items.Add("Equal to")
            MathDDL2.Items.Add("Between")
        End If
    End Sub

    Private Sub LeftListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftListBox.SelectedIndexChanged
        ' Clearing first drops the previous category's entries, so a category with no matching
        ' branch below leaves MidListBox empty.
        MidListBox.Items.Clear()
        
        ' Both course categories show the same course list, and only the prefix added in
        ' MidListBox_SelectedIndexChanged tells their picks apart.
        If LeftListBox.SelectedValue = "Courses Needed" Or LeftListBox.SelectedValue = "Courses Passed" Then

            Dim myConn As OleDbConnection
            Dim myCmd As OleDbCommand
            Dim mdAdapter As OleDbDataAdapter
            Dim myDS As DataSet
            Dim dtView As DataView


            ' The connection string comes from the "StudentRecords" app setting, and Fill opens
            ' and closes the connection itself, so no explicit Open is needed.
            myConn = New OleDbConnection(ConfigurationManager.AppSettings("StudentRecords"))
            myCmd = New OleDbCommand("SELECT CRS_NAME FROM COURSES", myConn)

            mdAdapter = New OleDbDataAdapter(myCmd)
            myDS = New DataSet()

            mdAdapter.Fill(myDS)
            dtView = myDS.Tables(0).DefaultView
            dtView.Sort = "CRS_NAME"

            ' Only DataTextField is set, so each item's value equals its text and
            ' MidListBox.SelectedValue later yields the course name.
            MidListBox.DataSource = dtView
            MidListBox.DataTextField = "CRS_NAME"
            MidListBox.DataBind()
            ' With no selection after binding, the first click on any course counts as a change
            ' and posts MidListBox_SelectedIndexChanged.
            MidListBox.SelectedIndex = -1

        End If
        If LeftListBox.SelectedValue = "Student Information" Then
            MidListBox.Items.Add("Student ID")
            MidListBox.Items.Add("First Name")
            MidListBox.Items.Add("Last Name")
            MidListBox.Items.Add("Address")
            MidListBox.Items.Add("Zip Code")
            MidListBox.Items.Add("Phone Number")
            MidListBox.Items.Add("Alternate Phone")
            MidListBox.Items.Add("Date of Birth")
            MidListBox.Items.Add("Parent / Guardian Name")
        End If

        If LeftListBox.SelectedValue = "Academic Documents" Then
            MidListBox.Items.Add("Special Education")
            MidListBox.Items.Add("Enrolled in work program")
            MidListBox.Items.Add("Have children")
            MidListBox.Items.Add("School Nursery")
        End If

        If LeftListBox.SelectedValue = "TAKS" Then
            MidListBox.Items.Add("TAKS 9 Passed")
            MidListBox.Items.Add("TAKS 10 Passed")
            MidListBox.Items.Add("TAKS 11 Passed")
            MidListBox.Items.Add("TAKS 9 Failed/Need")
            MidListBox.Items.Add("TAKS 10 Failed/Need")
            MidListBox.Items.Add("TAKS 11 Failed/Need")
        End If

        If LeftListBox.SelectedValue = "Grade Level" Then
            MidListBox.Items.Add("Show 9th grade level")
            MidListBox.Items.Add("Show 10th grade level")
            MidListBox.Items.Add("Show 11th grade level")
            MidListBox.Items.Add("Show 12th grade level")
        End If
    End Sub

    Private Sub MidListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MidListBox.SelectedIndexChanged
        ' Course entries get a prefix so one course chosen under both categories stays distinct;
        ' for example, picking Biology under Courses Needed adds "Need Biology". Entries from
        ' other categories are added unchanged.
        If LeftListBox.SelectedValue = "Courses Passed" Then
            RightListBox.Items.Add("Passed " & MidListBox.SelectedValue)
            ' Resetting the selection lets the same entry be picked again and still count as a
            ' change, so repeated picks add duplicate entries.
            MidListBox.SelectedIndex = -1
        ElseIf LeftListBox.SelectedValue = "Courses Needed" Then
            RightListBox.Items.Add("Need " & MidListBox.SelectedValue)
            MidListBox.SelectedIndex = -1
        Else
            RightListBox.Items.Add(MidListBox.SelectedValue)
            MidListBox.SelectedIndex = -1
        End If
    End Sub

    Private Sub RightListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightListBox.SelectedIndexChanged
        ' Clicking an entry removes one matching item even when duplicates exist, and the reset
        ' selection lets the next click count as a change.
        RightListBox.Items.Remove(RightListBox.SelectedValue)
        RightListBox.SelectedIndex = -1
    End Sub

    Private Sub BtnGoogleIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGoogleIt.Click
        ' This holds the last index, which is -1 when nothing is chosen. It bounds both loops and
        ' is written to the cookie as "Count".
        Dim lngLastIndex As Integer = RightListBox.Items.Count - 1
        Dim lngCount As Integer
        Dim blnTaks As Boolean = False
        Dim blnGradeLevel As Boolean = False

        ' The entries are compared by exact text, so these strings must match the ones added in
        ' LeftListBox_SelectedIndexChanged for the flags to be set.
        For lngCount = 0 To lngLastIndex
            If RightListBox.Items(lngCount).ToString = "Show 9th grade level" Then
                blnGradeLevel = True
            End If
            If RightListBox.Items(lngCount).ToString = "Show 10th grade level" Then
                blnGradeLevel = True
            End If
            If RightListBox.Items(lngCount).ToString = "Show 11th grade level" Then
                blnGradeLevel = True
            End If
            If RightListBox.Items(lngCount).ToString = "Show 12th grade level" Then
                blnGradeLevel = True
            End If
            If RightListBox.Items(lngCount).ToString = "TAKS 9 Passed" Then
                blnTaks = True
            End If
            If RightListBox.Items(lngCount).ToString = "TAKS 10 Passed" Then
                blnTaks = True
            End If
            If RightListBox.Items(lngCount).ToString = "TAKS 11 Passed" Then
                blnTaks = True
            End If
            If RightListBox.Items(lngCount).ToString = "TAKS 9 Failed/Need" Then
                blnTaks = True
            End If
            If RightListBox.Items(lngCount).ToString = "TAKS 10 Failed/Need" Then
                blnTaks = True
            End If
            If RightListBox.Items(lngCount).ToString = "TAKS 11 Failed/Need" Then
                blnTaks = True
            End If
        Next lngCount
        ' Mixing the two kinds is rejected; for example, "TAKS 9 Passed" together with "Show 10th
        ' grade level" sets both flags and shows this error instead of redirecting.
        If blnGradeLevel = True And blnTaks = True Then
            lblTitle.ForeColor = Color.Red
            lblTitle.Text = "You can only choose TAKS selection<br>or grade level, but not both."
        Else
            ' In Visual Basic an empty Text compares equal to Nothing with =, so this branch runs
            ' only when no entry is chosen and both TextBoxOne and TextBoxTwo are empty.
            If lngLastIndex = -1 And TextBoxOne.Text = Nothing And TextBoxTwo.Text = Nothing Then
                lblTitle.ForeColor = Color.Red
                lblTitle.Text = "Please select a group to search."
            Else
                For lngCount = 0 To lngLastIndex
                    ' Each entry is stored with its index as the subkey, so entries A, B and C
                    ' give subkeys "0", "1", "2" and a Count of "2". When only the text boxes are
                    ' filled, no entry subkeys are written and Count is "-1".
                    Response.Cookies("Queries")(CStr(lngCount)) = RightListBox.Items(lngCount).ToString
                Next lngCount
                Response.Cookies("Queries")("Count") = CStr(lngLastIndex)
                ' Redirect ends the current response, so the cookie set above goes out with it and
                ' QueriesResult.aspx receives it on the next request.
                Response.Redirect("QueriesResult.aspx")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This resets the category selection, the first pair of text boxes and both lists, but leaves
    ''' the operator drop-downs and box visibility as they are.
    ''' </summary>
    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        LeftListBox.SelectedIndex = -1
        TextBoxOne.Text = ""
        TextBoxTwo.Text = ""
        MidListBox.Items.Clear()
        RightListBox.Items.Clear()

    End Sub

    ''' <summary>
    ''' "Between" shows both bounds with the dash between them, and any other choice, including the
    ''' empty entry, shows only TextBoxOne.
    ''' </summary>
    Private Sub MathDDL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathDDL.SelectedIndexChanged
        If MathDDL.SelectedValue = "Between" Then
            TextBoxOne.Visible = True
            TextBoxTwo.Visible = True
            lblDash.Visible = True
        Else
            TextBoxOne.Visible = True
            TextBoxTwo.Visible = False
            lblDash.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This mirrors MathDDL_SelectedIndexChanged for the second operator, using TextBoxThree,
    ''' TextBoxFour and lblDash2.
    ''' </summary>
    Private Sub MathDDL2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathDDL2.SelectedIndexChanged
        If MathDDL2.SelectedValue = "Between" Then
            TextBoxThree.Visible = True
            TextBoxFour.Visible = True
            lblDash2.Visible = True
        Else
            TextBoxThree.Visible = True
            TextBoxFour.Visible = False
            lblDash2.Visible = False
        End If
    End Sub
End Class
