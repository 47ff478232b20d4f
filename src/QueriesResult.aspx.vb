' Builds a student search from filter keys stored in the "Queries" and "Track" cookies, runs it
' against the OleDb database named by the StudentRecords app setting, and binds the rows to
' DataGridGroup. Page_Load sorts the keys, turns each recognised key into a WHERE condition and
' passes course names as positional parameters. At PreRender the grid either shows a count and
' hides a fixed set of columns, or hides itself and shows a no-result message. Clicking a header
' hides that column, and ItemCommand stores a search key in the "Search" cookie before leaving for
' ModifyStudentInfo.aspx.
Imports System.Drawing
Imports System.Text.RegularExpressions

Public Class QueriesResult : Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label 'The Queries Results'
    Protected WithEvents lblResult As System.Web.UI.WebControls.Label
    Protected WithEvents DataGridGroup As System.Web.UI.WebControls.DataGrid
    Protected WithEvents DDLview As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblMoreColumn As System.Web.UI.WebControls.Label
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        If Request.Cookies("Track") Is Nothing Or Request.Cookies("Queries") Is Nothing Then Response.Redirect("Queries.aspx")
        Dim count As Integer = Request.Cookies("Queries")("Count")
        Dim i
        Dim SortedSearchKeys As New ArrayList
        ' The loop runs from 0 through Count inclusive, so Count + 1 keys are read.
        For i = 0 To count
            SortedSearchKeys.Add(Request.Cookies("Queries")(i))
        Next
        ' Sorting groups keys that share a first word. It compares text, so "Show 10th…" comes
        ' before "Show 12th…" and "Show 9th…" comes after them.
        SortedSearchKeys.Sort()

        Dim connectionString As String = ConfigurationManager.AppSettings("StudentRecords")

        Dim sqlString As String = "SELECT * FROM (STUDENT INNER JOIN CLASS ON STUDENT.STU_ID = CLASS.STU_ID_CLS) INNER JOIN COURSES ON CLASS.CRS_ID = COURSES.CRS_ID WHERE "

        ' Any value other than these two adds no activity filter, so both active and inactive
        ' students match.
        If Request.Cookies("Track")("Actvie_Inactive") = "Active Students" Then
            sqlString += "STU_ACTIVE=True AND "
        End If
        If Request.Cookies("Track")("Actvie_Inactive") = "Inactive Students" Then
            sqlString += "STU_ACTIVE=False AND "
        End If

        Dim Conditions As New ArrayList
        Dim CourseNames As New ArrayList
        Dim arr() As String
        Dim condition As String
        Dim m As Object
        Dim idx As Integer

        ' Strips leading and trailing whitespace and deletes every run of two or more whitespace
        ' characters, rather than shrinking it to one.
        Dim myRegexSpaces As New Regex("^\s+|\s{2,}|\s+$")

        For i = 0 To count
            ' Only the first one or two words choose the condition, and a key that matches none of
            ' these prefixes adds nothing.
            arr = Split(SortedSearchKeys.Item(i), " ")
            If (arr(0) = "Have") And (arr(1) = "children") Then
                sqlString += "STUDENT.STU_CHILD=True AND "
            End If
            If (arr(0) = "School") And (arr(1) = "Nursery") Then
                sqlString += "STUDENT.STU_NURSERY=True AND "
            End If
            If (arr(0) = "Special") And (arr(1) = "Education") Then
                sqlString += "STUDENT.STU_SPECIAL_ED=True AND "
            End If
            If arr(0) = "Enrolled" Then
                sqlString += "STUDENT.STU_WORK_PROGRAM=True AND "
            End If
            If arr(0) = "Show" Then
                ' For example, the keys "Show 10th grade level" and "Show 9th grade level" produce
                ' "(STUDENT.STU_CLASS='10' OR STUDENT.STU_CLASS='9') AND ".
                If Not sqlString.EndsWith(" OR ") Then sqlString += "("
                If arr(1) = "9th" Then
                    sqlString += "STUDENT.STU_CLASS='9'"
                End If
                If arr(1) = "10th" Then
                    sqlString += "STUDENT.STU_CLASS='10'"
                End If
                If arr(1) = "11th" Then
                    sqlString += "STUDENT.STU_CLASS='11'"
                End If
                If arr(1) = "12th" Then
                    sqlString += "STUDENT.STU_CLASS='12'"
                End If
                ' Sorting keeps the grades together: the first opens a parenthesis, each is joined to
                ' the next grade with OR, and the last closes it with ") AND ", also when i + 1 is
                ' past the end. The regex below strips that trailing " AND ".
                Try
                    If SortedSearchKeys.Item(i + 1) = "Show 9th grade level" Or SortedSearchKeys.Item(i + 1) = "Show 10th grade level" Or SortedSearchKeys.Item(i + 1) = "Show 11th grade level" Or SortedSearchKeys.Item(i + 1) = "Show 12th grade level" Then
                        sqlString += " OR "
                    Else
                        sqlString += ") AND "
                    End If
                Catch ex As Exception
                    sqlString += ") AND "
                End Try
            End If
            If arr(0) = "Passed" Then
                ' Everything after the first word is rejoined as the course name. For example,
                ' "Passed English 9" becomes " English 9" and then "English 9" after the regex.
                condition = ""
                For m = 1 To arr.Length - 1
                    condition += " " + arr(m)
                Next
                condition = myRegexSpaces.Replace(condition, "")
                ' The course name goes into a parameter, not into the SQL text. Its list position
                ' matches the order of the "?" placeholders.
                Conditions.Add(" (CLASS.PASS=True AND COURSES.CRS_NAME=?) ")
                CourseNames.Add(condition)
            End If
            If arr(0) = "Need" Then
                condition = ""
                For m = 1 To arr.Length - 1
                    condition += " " + arr(m)
                Next
                condition = myRegexSpaces.Replace(condition, "")
                Conditions.Add(" (CLASS.PASS=False AND COURSES.CRS_NAME=?) ")
                CourseNames.Add(condition)
            End If
        Next
        If Conditions.Count > 1 Then
            sqlString += "("
            For idx = 0 To Conditions.Count - 1
                sqlString = sqlString & Conditions.Item(idx) & " OR "
            Next
            ' Each joined row holds one course, so a student matches any of the courses. Removing
            ' 4 characters drops the last " OR ".
            sqlString = sqlString.Remove(sqlString.Length - 4, 4)
            sqlString += ")"
        Else
            Try
                ' With exactly one course condition it is added as is. With none, Item(0) throws
                ' and the catch rebuilds the query.
                sqlString &= Conditions.Item(0)
            Catch ex As Exception
                ' The first 135 characters are the join prefix up to and including "WHERE". The
                ' filters already added stay, and the query is rebuilt over STUDENT alone.
                sqlString = sqlString.Remove(0, 135)
                sqlString = sqlString.Insert(0, "SELECT * FROM STUDENT WHERE ")
            End Try
        End If

        ' Drops the trailing " AND " or " OR " left by the last condition that was added.
        Dim myRegex As New Regex("\sAND\s$|\sOR\s$")
        sqlString = myRegex.Replace(sqlString, "")
        'Create the input for the new source.
        Dim OleDbConnection1 As New OleDb.OleDbConnection(connectionString)
        Dim OleDbDataAdapter1 As New OleDb.OleDbDataAdapter(sqlString, OleDbConnection1)
        Dim courseName As String
        ' OleDb binds parameters by position, so CourseNames must stay in the same order as the
        ' "?" marks added to Conditions.
        For Each courseName In CourseNames
            OleDbDataAdapter1.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", courseName))
        Next
        Dim ds As New DataSet()
        OleDbDataAdapter1.Fill(ds, "Results")
        'Create the view of the data.
        Dim dg As DataView = ds.Tables(0).DefaultView
        'Bind the data view to the Datagrid.
        DataGridGroup.DataSource = dg
        'Show the new data.
        DataGridGroup.DataBind()
        OleDbConnection1.Close()
    End Sub

    Private Sub SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles DataGridGroup.SortCommand
        ' The sort link's parent is its header cell, and its naming container is the header row.
        ' GetCellIndex therefore gives the column index, and that column is hidden instead of
        ' sorted.
        DataGridGroup.Columns(e.CommandSource.NamingContainer.Cells.GetCellIndex(e.CommandSource.Parent)).Visible = False
    End Sub

    Private Sub DataGridGroup_Prerender(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridGroup.PreRender
        'DataGridGroup will prerender only when it is visible.
        If DataGridGroup.Items.Count < 1 Then
            lblResult.Text = "Sorry, the search found no result, please try again."
            lblResult.ForeColor = Color.Red
            lblMoreColumn.Visible = False
            DDLview.Visible = False
            DataGridGroup.Visible = False
        Else
            lblResult.Text = "The search found " + CStr(DataGridGroup.Items.Count) + " result(s)."
            DataGridGroup.Visible = True
            ' Columns 0–4, 10 and any after 18 stay visible, and the others are hidden on every
            ' render.
            DataGridGroup.Columns(5).Visible = False
            DataGridGroup.Columns(6).Visible = False
            DataGridGroup.Columns(7).Visible = False
            DataGridGroup.Columns(8).Visible = False
            DataGridGroup.Columns(9).Visible = False
            DataGridGroup.Columns(11).Visible = False
            DataGridGroup.Columns(12).Visible = False
            DataGridGroup.Columns(13).Visible = False
            DataGridGroup.Columns(14).Visible = False
            DataGridGroup.Columns(15).Visible = False
            DataGridGroup.Columns(16).Visible = False
            DataGridGroup.Columns(17).Visible = False
            DataGridGroup.Columns(18).Visible = False
        End If
    End Sub

    Public Sub ItemCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)
        ' The command argument is passed to the next page through the "Search" cookie.
        Response.Cookies("Search")("SearchKey") = e.CommandArgument
        Response.Redirect("ModifyStudentInfo.aspx")
    End Sub

End Class
