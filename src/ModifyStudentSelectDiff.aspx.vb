''' <summary>
''' A page for choosing a student, either by typing a nine-digit ID or by picking from a drop-down,
''' before going on to edit that student's info, courses or project. On first load, and whenever one
''' of the three filter checkboxes changes, ReBind queries STUDENT and fills the drop-down with
''' "Last, First - ID" entries after a blank first item. Each button first checks the typed ID with
''' TypedStudentIDFound, which cleans the text and confirms that a row with that ID exists. If the
''' typed ID isn't used, the button takes the ID from the chosen drop-down entry. The chosen ID
''' travels to the next page in the "Search" cookie's SearchKey value.
''' </summary>
Public Class ModifyStudentSelectDiff
    Inherits System.Web.UI.Page
    Protected WithEvents SortState2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnStudentRecord As System.Web.UI.WebControls.Button
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCourseRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnProjectRecord As System.Web.UI.WebControls.Button
    Protected WithEvents txtStudentID As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents DDLStudents As System.Web.UI.WebControls.DropDownList
    Protected WithEvents CheckBoxActive As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxInactive As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckboxAllStudent As System.Web.UI.WebControls.CheckBox
    ''' <summary>
    ''' Shows the error message when a typed ID has no matching student.
    ''' </summary>
    Protected WithEvents lblInfo As System.Web.UI.WebControls.Label

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        If Not Page.IsPostBack Then
            ' Runs only on the first request; the checkbox handlers rebuild the list themselves on
            ' later postbacks.
            ReBind()
        End If

    End Sub

    Private Sub ReBind()
        Dim DBConn As String

        Dim DS As DataSet
        Dim DA As OleDb.OleDbDataAdapter
        Dim Cmd As String
        Dim Conn As OleDb.OleDbConnection
        Dim DV As DataView

        Dim i As Integer
        Dim Items As ArrayList

        DBConn = ConfigurationManager.AppSettings("StudentRecords")
        Conn = New OleDb.OleDbConnection(DBConn)

        Cmd = "SELECT STU_ID, STU_FNAME, STU_LNAME FROM STUDENT"

        ' Active is tested before Inactive, and with neither checked (as after choosing All) no
        ' WHERE clause is added, so every student is listed.
        If CheckBoxActive.Checked Then
            Cmd = Cmd + " WHERE STU_ACTIVE=True"
        ElseIf CheckBoxInactive.Checked Then
            Cmd = Cmd + " WHERE STU_ACTIVE=False"
        End If

        Cmd = Cmd + " ORDER BY STU_LNAME"
        DA = New OleDb.OleDbDataAdapter(Cmd, Conn)
        DS = New DataSet

        DA.Fill(DS, "Record")
        DV = DS.Tables(0).DefaultView

        i = 0
        Items = New ArrayList
        ' The blank item sits at index 0, and the button handlers read SelectedIndex 0 as "no
        ' student chosen".
        Items.Add("")
        While i <> DV.Table.Rows.Count
            ' Columns follow the SELECT order (0 ID, 1 first name, 2 last name), so a row
            ' (123456789, Ann, Lee) becomes "Lee, Ann - 123456789"; the " - " separator is what
            ' the buttons split on.
            Items.Add(DV.Item(i).Item(2) & ", " & DV.Item(i).Item(1) & " - " & DV.Item(i).Item(0))
            i = i + 1
        End While

        DDLStudents.DataSource = Items
        DDLStudents.DataBind()
    End Sub


    Private Sub BtnStudentRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStudentRecord.Click

        ' A valid typed ID wins over the drop-down; Response.Redirect ends the response by
        ' default, so the drop-down branch below doesn't run.
        If TypedStudentIDFound() = True Then
            Response.Cookies("Search").Item("SearchKey") = txtStudentID.Text
            Response.Redirect("ModifyStudentInfo.aspx")
        End If
        ' With the blank entry selected, nothing is stored and the page simply re-renders.
        If DDLStudents.SelectedIndex = 0 Then
        Else
            Dim MyChoice, SearchKey As String
            Dim delimStr As String = " - "
            Dim SplitParts() As String

            MyChoice = DDLStudents.SelectedValue

            ' Splitting "Lee, Ann - 123456789" on " - " gives {"Lee, Ann", "123456789"}, so
            ' element 1 is the ID.
            SplitParts = Split(MyChoice, delimStr, -1)
            SearchKey = SplitParts(1)

            Response.Cookies("Search").Item("SearchKey") = SearchKey
            Response.Redirect("ModifyStudentInfo.aspx")
        End If

    End Sub


    ''' <summary>
    ''' Same selection logic as the student-record button, but it redirects to the course page.
    ''' </summary>
    Private Sub BtnCourseRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCourseRecord.Click

        If TypedStudentIDFound() = True Then
            Response.Cookies("Search").Item("SearchKey") = txtStudentID.Text
            Response.Redirect("ModifyStudentCourses.aspx")
        End If
        If DDLStudents.SelectedIndex = 0 Then
        Else
            Dim MyChoice, SearchKey As String
            Dim delimStr As String = " - "
            Dim SplitParts() As String

            MyChoice = DDLStudents.SelectedValue

            SplitParts = Split(MyChoice, delimStr, -1)
            SearchKey = SplitParts(1)

            Response.Cookies("Search").Item("SearchKey") = SearchKey
            Response.Redirect("ModifyStudentCourses.aspx")
        End If


    End Sub

    ''' <summary>
    ''' Same selection logic again, but it redirects to the project page.
    ''' </summary>
    Private Sub BtnProjectRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProjectRecord.Click

        If TypedStudentIDFound() = True Then
            Response.Cookies("Search").Item("SearchKey") = txtStudentID.Text
            Response.Redirect("ModifyStudentProject.aspx")
        End If
        If DDLStudents.SelectedIndex = 0 Then
        Else
            Dim MyChoice, SearchKey As String
            Dim delimStr As String = " - "
            Dim SplitParts() As String

            MyChoice = DDLStudents.SelectedValue

            SplitParts = Split(MyChoice, delimStr, -1)
            SearchKey = SplitParts(1)

            Response.Cookies("Search").Item("SearchKey") = SearchKey
            Response.Redirect("ModifyStudentProject.aspx")
        End If

    End Sub

    ''' <summary>
    ''' Clears the other two boxes so the filters stay mutually exclusive, then rebuilds the list
    ''' from the new state.
    ''' </summary>
    Private Sub CheckBoxInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxInactive.CheckedChanged
        CheckBoxActive.Checked = False
        CheckboxAllStudent.Checked = False
        ReBind()
    End Sub

    Private Sub CheckBoxActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxActive.CheckedChanged
        CheckBoxInactive.Checked = False
        CheckboxAllStudent.Checked = False
        ReBind()
    End Sub

    Private Sub CheckboxAllStudent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckboxAllStudent.CheckedChanged
        CheckBoxActive.Checked = False
        CheckBoxInactive.Checked = False
        ReBind()
    End Sub

    ''' <summary>
    ''' Cleans txtStudentID in place, so the cookie later gets the cleaned text. It returns False
    ''' when the cleaned text is empty, has no nine-digit run, or matches no STUDENT row; only the
    ''' last case shows a message in lblInfo.
    ''' </summary>
    Function TypedStudentIDFound() As Boolean
        Dim RgxID As System.Text.RegularExpressions.Regex
        Dim RgxDash, RgxSpace As System.Text.RegularExpressions.Regex

        Dim DBConn As String
        Dim Conn As OleDb.OleDbConnection
        Dim DA As OleDb.OleDbDataAdapter
        Dim DS As DataSet
        Dim DV As DataView
        Dim Cmd As String

        ' Removes leading and trailing whitespace and any run of two or more whitespace
        ' characters; single interior spaces are kept.
        RgxSpace = New System.Text.RegularExpressions.Regex("^\s+|\s{2,}|\s+$")
        RgxDash = New System.Text.RegularExpressions.Regex("-")
        ' The pattern is unanchored, so nine consecutive digits anywhere in the text pass; the
        ' database lookup then decides whether the ID exists.
        RgxID = New System.Text.RegularExpressions.Regex("\d{9}")

        ' Dashes go first, so " 123-45-6789 " becomes " 123456789 " and then "123456789".
        txtStudentID.Text = RgxDash.Replace(txtStudentID.Text, "")
        txtStudentID.Text = RgxSpace.Replace(txtStudentID.Text, "")

        ' Returning False here without a message lets the button fall through to the drop-down
        ' choice.
        If txtStudentID.Text = "" Then
            Return False
        Else
            'Check if it matches the right number pattern
            If RgxID.IsMatch(txtStudentID.Text) = False Then Return False       'Notice exits function when entry fails validation.

            DBConn = ConfigurationManager.AppSettings("StudentRecords")

            Cmd = "SELECT * FROM STUDENT WHERE STU_ID=?"
            Conn = New OleDb.OleDbConnection(DBConn)
            DA = New OleDb.OleDbDataAdapter(Cmd, Conn)
            ' OleDb binds parameters by position to the "?" placeholder, not by name.
            DA.SelectCommand.Parameters.Add("STU_ID", txtStudentID.Text)
            DS = New DataSet
            DA.Fill(DS, "Record")
            DV = DS.Tables(0).DefaultView

            Try
                ' Reading row 0 throws when the query returned no rows; the empty If exists only
                ' to trigger that, and the Catch treats it as "not found".
                If DV.Item(0).Item(0) Then
                End If
            Catch ex As Exception
                lblInfo.ForeColor = Drawing.Color.Red
                lblInfo.Text = "There was an error in the option 1: Student ID not found!"

                Return False
            End Try
            Conn.Close()
            Return True
        End If
    End Function

End Class
