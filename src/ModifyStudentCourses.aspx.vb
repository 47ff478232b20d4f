Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Code-behind for the page that shows which student is being edited in the courses view. It also
''' switches to the student info, project or course views, all keyed by the student ID held in the
''' "Search" cookie.
''' </summary>
Public Class ModifyStudentCourses
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' The student, course and project buttons act as a tab strip. Page_Load styles them on each
    ''' request so that the course button looks current.
    ''' </summary>
    Protected WithEvents BtnStudentRecord As System.Web.UI.WebControls.Button
    Protected WithEvents lblModifyGroup As System.Web.UI.WebControls.Label
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCourseRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnProjectRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnSelectDifferentStu As System.Web.UI.WebControls.Button
    Protected WithEvents lblModifyInfo As System.Web.UI.WebControls.Label
    Protected WithEvents SortState As System.Web.UI.WebControls.TextBox
    Protected WithEvents CheckBoxElective1 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents ID_Elective_2 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_1 As System.Web.UI.WebControls.Label
    Protected WithEvents lblElectives As System.Web.UI.WebControls.Label
    Protected WithEvents lblDesktopPublishing2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblDesktopPublishing As System.Web.UI.WebControls.Label
    Protected WithEvents lblSpeech2 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxSpeech As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblSpeech As System.Web.UI.WebControls.Label
    Protected WithEvents lblSocialStudiesCredit As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxAlgebraI As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblAlgebraI As System.Web.UI.WebControls.Label
    Protected WithEvents lblMathematics As System.Web.UI.WebControls.Label
    Protected WithEvents lbl05credit1 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxGrade9 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblGrade9 As System.Web.UI.WebControls.Label
    Protected WithEvents lblPE As System.Web.UI.WebControls.Label
    Protected WithEvents lblEnglish As System.Web.UI.WebControls.Label
    Protected WithEvents lblDate As System.Web.UI.WebControls.Label
    Protected WithEvents lblSubject As System.Web.UI.WebControls.Label
    Protected WithEvents lblDate2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblSubject2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblGrade10 As System.Web.UI.WebControls.Label
    Protected WithEvents lblGrade11 As System.Web.UI.WebControls.Label
    Protected WithEvents lblGrade12 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxGrade10 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGrade11 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGrade12 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lbl05credit2 As System.Web.UI.WebControls.Label
    Protected WithEvents lbl05credit3 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxPE1 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxPE2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxPE3 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblAlgebraIIMMA As System.Web.UI.WebControls.Label
    Protected WithEvents lblGeometry As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxAlgebraIIMMA As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGeometry As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblUSHistory As System.Web.UI.WebControls.Label
    Protected WithEvents lblWH_WG As System.Web.UI.WebControls.Label
    Protected WithEvents lblGovernment As System.Web.UI.WebControls.Label
    Protected WithEvents lblEconomics As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxUSHistory As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxWH_WG As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGovernment As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxEconomics As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblScienceCredit As System.Web.UI.WebControls.Label
    Protected WithEvents lblBiology As System.Web.UI.WebControls.Label
    Protected WithEvents lblIPC As System.Web.UI.WebControls.Label
    Protected WithEvents lblScience_WH_WG As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Science_WH_WG As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxScience_WH_WG As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblHealth As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxBiology As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxIPC As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblHealth2 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxHealth As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxDesktop As System.Web.UI.WebControls.CheckBox
    Protected WithEvents ID_Elective_3 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_4 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_5 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_6 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxElective2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective3 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective4 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective5 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective6 As System.Web.UI.WebControls.CheckBox

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    ''' <summary>
    ''' Runs during the Init stage, before Page_Load, so any designer-wired setup is done before the
    ''' load logic reads controls.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Guards every request on the "Search" cookie and styles the header. It fills the student
    ''' caption only on the first GET, leaving postbacks to the button handlers.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here

        Dim searchkey As String

        ' When no "Search" cookie was sent, Request.Cookies returns Nothing and indexing it
        ' throws. The Catch turns that into a redirect. A cookie that exists but lacks SearchKey
        ' does not throw and yields Nothing instead.
        Try
            searchkey = Request.Cookies("Search")("SearchKey")

        Catch ex As Exception
            ' Response.Redirect ends the response. Exit Sub keeps the rest of the method from
            ' running if control ever returns here.
            Response.Redirect("ModifyStudentInfo.aspx")
            Exit Sub

        End Try

        ' These styles are set on every request, postbacks included, so the course tab is always
        ' shown bold and red and the other two black.
        lblTitle.Text = "Modifying Courses Record"
        BtnStudentRecord.Font.Bold = False
        BtnCourseRecord.Font.Bold = True
        BtnProjectRecord.Font.Bold = False
        BtnStudentRecord.ForeColor = System.Drawing.Color.Black
        BtnCourseRecord.ForeColor = System.Drawing.Color.Red
        BtnProjectRecord.ForeColor = System.Drawing.Color.Black
        lblModifyGroup.ForeColor = System.Drawing.Color.Black

        ' BindData queries the database, so it runs only on the first load. On a postback the
        ' caption set earlier comes back from view state.
        If Page.IsPostBack = False Then
            BindData()

        End If
    End Sub

    ''' <summary>
    ''' Reads SearchKey without a Try, relying on Page_Load having already redirected when the
    ''' cookie is absent. It then runs two parameterised OLE DB queries and writes the student's
    ''' name and ID into lblModifyInfo.
    ''' </summary>
    Private Sub BindData()
        Dim searchkey As String = Request.Cookies("Search")("SearchKey")
        Dim StuName_ConnectionString As String
        ' Both connection strings come from the same "StudentRecords" app setting, so both queries
        ' hit one database through two separate connections.
        StuName_ConnectionString = ConfigurationManager.AppSettings("StudentRecords")

        Dim Record_ConnectionString As String
        Record_ConnectionString = ConfigurationManager.AppSettings("StudentRecords")

        Dim Student_Name_DBCommand As String
        Student_Name_DBCommand = "SELECT * FROM STUDENT WHERE STU_ID=?"
        Dim Student_Record_DBCommand As String
        ' Joins CLASS to COURSES so that only class rows whose course exists in COURSES are
        ' returned for this student.
        Student_Record_DBCommand = "SELECT CLASS.STU_ID_CLS, CLASS.CRS_ID, CLASS.CLS_DATE FROM CLASS, COURSES WHERE CLASS.CRS_ID=COURSES.CRS_ID AND CLASS.STU_ID_CLS=?"

        Dim myConnection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(Record_ConnectionString)
        Dim recordAdapter As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(Student_Record_DBCommand, myConnection)
        ' OLE DB uses positional "?" placeholders, so the parameter name is ignored and the order
        ' of Add calls must match the order of the "?" marks. Val keeps only the leading numeric
        ' part of the key: "17" gives 17, "17x" gives 17 and "x" gives 0.
        recordAdapter.SelectCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("STU_ID_CLS", Val(searchkey)))

        Dim myConnection2 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(StuName_ConnectionString)
        Dim studentAdapter As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(Student_Name_DBCommand, myConnection2)
        studentAdapter.SelectCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("STU_ID", Val(searchkey)))

        Dim ds2 As System.Data.DataSet = New System.Data.DataSet()
        Dim ds As System.Data.DataSet = New System.Data.DataSet()

        ' Fill opens the connection if it is closed and closes it again afterwards. No explicit
        ' Open or Close is needed here.
        recordAdapter.Fill(ds, "Record")
        Dim recordDataView As System.Data.DataView = ds.Tables(0).DefaultView

        studentAdapter.Fill(ds2, "StudentName")
        Dim studentDataView As System.Data.DataView = ds2.Tables(0).DefaultView
        ' An ID that matches no STUDENT row sends the user to pick another student. Because
        ' Redirect ends the response, the Item(0) reads below never run on an empty view.
        If studentDataView.Count = 0 Then Response.Redirect("ModifyStudentSelectDiff.aspx")

        ' Columns are read by position from SELECT *, so the caption depends on the STUDENT
        ' table's column order. Columns 1 and 2 come first, then column 0 after the dash.
        ' HtmlEncode makes characters such as < or & display as text rather than markup.
        lblModifyInfo.Text = "Modifying " & HttpUtility.HtmlEncode(studentDataView.Item(0).Item(1).ToString) & " " & HttpUtility.HtmlEncode(studentDataView.Item(0).Item(2).ToString) & " - " & HttpUtility.HtmlEncode(studentDataView.Item(0).Item(0).ToString) & "."

    End Sub

    ''' <summary>
    ''' Page_Load runs before this handler on the postback. This handler's own cookie check sends a
    ''' missing cookie to the selection page rather than to the info page.
    ''' </summary>
    Private Sub BtnStudentRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStudentRecord.Click
        Dim searchkey As String

        Try
            ' The value itself is not used; reading it only tests that the cookie exists.
            searchkey = Request.Cookies("Search")("SearchKey")

        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub

        End Try

        Response.Redirect("ModifyStudentInfo.aspx")
    End Sub

    ''' <summary>
    ''' Same cookie check as the student button, but a present cookie leads to the project view
    ''' instead.
    ''' </summary>
    Private Sub BtnProjectRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProjectRecord.Click
        Dim searchkey As String

        Try
            searchkey = Request.Cookies("Search")("SearchKey")

        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub

        End Try

        Response.Redirect("ModifyStudentProject.aspx")
    End Sub

    ''' <summary>
    ''' Needs no cookie check, since it always leaves for the student selection page.
    ''' </summary>
    Private Sub BtnSelectDifferentStu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectDifferentStu.Click
        Response.Redirect("ModifyStudentSelectDiff.aspx")
    End Sub


    ''' <summary>
    ''' Redirects to this same page, so the next request is a fresh GET rather than a postback and
    ''' BindData runs again.
    ''' </summary>
    Private Sub BtnCourseRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCourseRecord.Click
        Dim searchkey As String

        Try
            searchkey = Request.Cookies("Search")("SearchKey")

        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub

        End Try

        Response.Redirect("ModifyStudentCourses.aspx")
    End Sub


End Class
