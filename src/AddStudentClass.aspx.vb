''' <summary>
''' Adds course records for the student AddStudent has just saved. The StudentTemp cookie holds
''' that student's ID and name.
''' </summary>
Public Class AddStudentClass
    Inherits System.Web.UI.Page

    Protected WithEvents lblStudent As System.Web.UI.WebControls.Label
    Protected WithEvents DDLCourses As System.Web.UI.WebControls.DropDownList
    Protected WithEvents TxtCRSDate As System.Web.UI.WebControls.TextBox
    Protected WithEvents CheckBoxPassed As System.Web.UI.WebControls.CheckBox
    Protected WithEvents BtnAddCLS As System.Web.UI.WebControls.Button
    Protected WithEvents DataGridClass As System.Web.UI.WebControls.DataGrid

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs on every request, postbacks included, so the label always shows the StudentTemp
        ' cookie's student; HtmlEncode keeps markup in a name from rendering. With ID=920000001
        ' and Name=Ann Lee it reads "Ann Lee - 920000001".
        lblStudent.Text = Server.HtmlEncode(Request.Cookies("StudentTemp")("Name") & " - " & Request.Cookies("StudentTemp")("ID"))

        ' Courses and the grid load only on the first request; on a postback the drop-down's
        ' entries and selection come back from view state, and rebinding here would reset the
        ' choice the Add button reads.
        If Not Page.IsPostBack Then
            ' Get the course list
            Dim daCourse As New System.Data.OleDb.OleDbDataAdapter("SELECT CRS_ID, CRS_NAME FROM COURSES ORDER BY CRS_ID", _
                                New System.Data.OleDb.OleDbConnection(ConfigurationManager.AppSettings("StudentRecords")))
            Dim dsCourse As New System.Data.DataSet()
            daCourse.Fill(dsCourse, "Course")

            Dim MyList As ArrayList = New ArrayList()
            For Each Row As System.Data.DataRow In dsCourse.Tables(0).Rows
                ' Each entry joins ID and name, so 5001 and T5 Chemistry give "5001 - T5
                ' Chemistry"; BtnAddCLS_Click splits on the same " - ", so both must change
                ' together.
                MyList.Add(Row(0) & " - " & Row(1))
            Next
            DDLCourses.DataSource = MyList
            DDLCourses.DataBind()

            BindData()
        End If
    End Sub

    ''' <summary>
    ''' Joins CLASS to COURSES on CRS_ID for the cookie's student; called on the first load and
    ''' after each insert, because Page_Load skips it on postbacks.
    ''' </summary>
    Private Sub BindData()
        Dim daRecord As New System.Data.OleDb.OleDbDataAdapter("SELECT CLASS.CRS_ID, COURSES.CRS_NAME, CLASS.CLS_DATE, CLASS.PASS " & _
                            "FROM CLASS, COURSES WHERE CLASS.CRS_ID=COURSES.CRS_ID AND CLASS.STU_ID_CLS=?", _
                            New System.Data.OleDb.OleDbConnection(ConfigurationManager.AppSettings("StudentRecords")))
        daRecord.SelectCommand.Parameters.AddWithValue("?", Request.Cookies("StudentTemp")("ID"))

        Dim dsRecord As New System.Data.DataSet()
        daRecord.Fill(dsRecord, "Record")
        DataGridClass.DataSource = dsRecord
        DataGridClass.DataBind()
    End Sub

    Private Sub BtnAddCLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddCLS.Click
        ' Entries look like "CRS_ID - CRS_NAME", so the part before " - " is the course ID.
        Dim result As String() = Split(DDLCourses.SelectedValue, " - ")

        Dim myAddNew As New System.Data.OleDb.OleDbCommand("INSERT INTO CLASS ( STU_ID_CLS, CRS_ID, CLS_DATE, PASS ) VALUES ( ?, ?, ?, ? )", _
                            New System.Data.OleDb.OleDbConnection(ConfigurationManager.AppSettings("StudentRecords")))
        ' The four values bind by position, not by name, so their order must match the column
        ' list: cookie ID, course ID, date text as typed, and Checked as PASS.
        myAddNew.Parameters.AddWithValue("?", Request.Cookies("StudentTemp")("ID"))
        myAddNew.Parameters.AddWithValue("?", result(0))
        myAddNew.Parameters.AddWithValue("?", TxtCRSDate.Text)
        myAddNew.Parameters.AddWithValue("?", CheckBoxPassed.Checked)

        myAddNew.Connection.Open()
        myAddNew.ExecuteNonQuery()
        myAddNew.Connection.Close()

        BindData()
    End Sub
End Class
