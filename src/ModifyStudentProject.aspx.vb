Imports System.Web.UI.WebControls
Imports System.web.ui

Public Class ModifyStudentProject
    Inherits System.Web.UI.Page
#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub
    Protected WithEvents BtnStudentRecord As System.Web.UI.WebControls.Button
    Protected WithEvents lblModifyGroup As System.Web.UI.WebControls.Label
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCourseRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnProjectRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnSelectDifferentStu As System.Web.UI.WebControls.Button
    Protected WithEvents lblModifyInfo As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxShowPassed As System.Web.UI.WebControls.CheckBox
    Protected WithEvents TxtProjDate As System.Web.UI.WebControls.TextBox
    Protected WithEvents lblProject1 As System.Web.UI.WebControls.Label
    Protected WithEvents lblProject2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblProject3 As System.Web.UI.WebControls.Label
    Protected WithEvents DDLProjects As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblDateProj As System.Web.UI.WebControls.Label
    Protected WithEvents BtnAddProject As System.Web.UI.WebControls.Button
    Protected WithEvents CheckBoxShowFailed As System.Web.UI.WebControls.CheckBox
    Protected WithEvents SortState As System.Web.UI.WebControls.TextBox
    Protected WithEvents DataGridProject As System.Web.UI.WebControls.DataGrid
    Protected WithEvents SortState2 As System.Web.UI.WebControls.TextBox


    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Put user code to initialize the page here
        lblTitle.Text = "Modifying Projects Record"
        BtnStudentRecord.Font.Bold = False
        BtnCourseRecord.Font.Bold = False
        BtnProjectRecord.Font.Bold = True
        BtnStudentRecord.ForeColor = System.Drawing.Color.Black
        BtnCourseRecord.ForeColor = System.Drawing.Color.Black
        BtnProjectRecord.ForeColor = System.Drawing.Color.Red


        ' If page isn't being posted back to, display all data.
        If Not (Page.IsPostBack) Then
            ' Show all data
            BindData(SortState2.Text)
        End If
    End Sub

    Sub DataGridProject_PageIndexChanged(ByVal Source As Object, ByVal e As DataGridPageChangedEventArgs) Handles DataGridProject.PageIndexChanged

        ' Set the new current page index before the DataGrid is bound again
        DataGridProject.CurrentPageIndex = e.NewPageIndex

        ' BindData() reads the database and gives the DataGrid a new data set

        Call BindData(SortState2.Text)

    End Sub

    Sub SortCommand_OnClick(ByVal Source As Object, ByVal e As DataGridSortCommandEventArgs) Handles DataGridProject.SortCommand

        SortState2.Text = e.SortExpression

        Call BindData(SortState2.Text)

    End Sub


    Private Sub BindData(ByVal sortExpr As String)
        ' Check whether to show passed or failed projects only
        Dim strCon, strSQL As String
        Dim Rows As Integer
        Dim strPassFilter As String

        If CheckBoxShowPassed.Checked = True Then
            strPassFilter = "True"
            CheckBoxShowFailed.Checked = False
        ElseIf CheckBoxShowFailed.Checked = True Then
            strPassFilter = "False"
            CheckBoxShowPassed.Checked = False
        End If

        ' Get the Search Key
        Dim strSTU_ID As String
        Try
            strSTU_ID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
        End Try

        strCon = ConfigurationManager.AppSettings("StudentRecords")
        strSQL = "SELECT PROJECT.STU_ID, PROJECT.PROJ_ID, PROJECT.PROJ_DATE, PROJECT.PASS, " & _
                "PROJECTNAME.PROJ_NAME FROM PROJECT, PROJECTNAME WHERE PROJECT.PROJ_ID=" & _
                "PROJECTNAME.PROJ_ID AND PROJECT.STU_ID=?"


        If strPassFilter <> "" Then
            strSQL = strSQL & " AND PROJECT.PASS=" & strPassFilter
        End If

        ' Only accept a plain column name, optionally followed by ASC or DESC
        If sortExpr <> "" AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(sortExpr, "^[A-Za-z0-9_]+( (ASC|DESC))?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            sortExpr = ""
        End If

        If sortExpr <> "" Then
            If sortExpr = "PROJ_NAME" Then
                strSQL = strSQL & " ORDER BY PROJECTNAME." & sortExpr
            Else
                strSQL = strSQL & " ORDER BY PROJECT." & sortExpr
            End If
        End If

        ' Use a DataSet to hold the records retrieved
        Dim myConnection As New System.Data.OleDb.OleDbConnection(strCon)

        ' Prepare SQL
        Dim daRecord As New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnection)
        daRecord.SelectCommand.Parameters.AddWithValue("?", strSTU_ID)

        ' Fill the dataset through the data adapter
        Dim dsRecord As New System.Data.DataSet()
        daRecord.Fill(dsRecord, "Record")

        ' Bind the record to the grid display it
        DataGridProject.DataSource = dsRecord
        DataGridProject.DataBind()
        myConnection.Close()

        ' Get the project list
        Dim plConnection As New System.Data.OleDb.OleDbConnection(strCon)
        Dim strSQL2 As String = "SELECT PROJ_ID, PROJ_NAME FROM PROJECTNAME" & _
                                " ORDER BY PROJ_ID"
        Dim daProject As New System.Data.OleDb.OleDbDataAdapter(strSQL2, plConnection)

        ' Fill the project dataset through the data adapter
        Dim dsProject As New System.Data.DataSet()
        daProject.Fill(dsProject, "Record")

        'Create dataview as the source

        Dim dvProject As System.Data.DataView
        dvProject = dsProject.Tables(0).DefaultView

        Rows = 0
        Dim MyList As ArrayList = New ArrayList()
        Do Until Rows = dvProject.Table.Rows.Count
            MyList.Add(dvProject(Rows)(0) & " - " & dvProject(Rows)(1))
            Rows = Rows + 1
        Loop
        DDLProjects.DataSource = MyList
        DDLProjects.DataBind()

        ' Connect to the database
        strCon = ConfigurationManager.AppSettings("StudentRecords")

        ' Prepare SQL
        strSQL = "SELECT * FROM STUDENT WHERE STU_ID=?"

        ' Use a DataSet to hold the records retrieved
        Dim myConnection3 As New System.Data.OleDb.OleDbConnection(strCon)

        ' Prepare SQL
        Dim daRecord2 As New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnection3)
        daRecord2.SelectCommand.Parameters.AddWithValue("?", strSTU_ID)

        ' Fill the daRecord2 through the data adapter
        Dim dsRecord2 As New System.Data.DataSet()
        daRecord2.Fill(dsRecord2, "Name")

        ' Create a DataView as the data source
        Dim dvRecord3 As System.Data.DataView
        dvRecord3 = dsRecord2.Tables(0).DefaultView
        If dvRecord3.Count = 0 Then Response.Redirect("ModifyStudentSelectDiff.aspx")

        lblModifyInfo.Text = "Modifying " & dvRecord3(0)(1) & " " & dvRecord3(0)(2) &
                                " - " & dvRecord3(0)(0) & "."

    End Sub

    Private Sub DataGrid_DeleteCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DataGridProject.DeleteCommand

        Dim ProjID As String = e.Item.Cells(2).Text

        Dim strCon As String

        strCon = ConfigurationManager.AppSettings("StudentRecords")

        ' Get the Search Key
        Dim strSTU_ID As String
        strSTU_ID = Request.Cookies("Search")("SearchKey")

        ' Create an OleDbConnection with the connection string
        Dim MyConnection As New System.Data.OleDb.OleDbConnection(strCon)

        ' The text of the delete command
        Dim strSQL As String = "DELETE * FROM PROJECT WHERE STU_ID=? AND " & _
                                    "PROJ_ID=?"

        ' Create the command object
        Dim myCommand As New System.Data.OleDb.OleDbCommand(strSQL, MyConnection)
        myCommand.Parameters.AddWithValue("?", strSTU_ID)
        myCommand.Parameters.AddWithValue("?", ProjID)

        ' Open the database connection
        myCommand.Connection.Open()

        ' Run the query, deleting the record
        Try
            myCommand.ExecuteNonQuery()
        Catch myerror As Exception
            myCommand.Connection.Close()
            lblModifyGroup.ForeColor = System.Drawing.Color.Red
            lblModifyGroup.Text = "An error has occurred."
            Exit Sub
        End Try

        ' Close the database connection
        myCommand.Connection.Close()

        Call BindData(SortState2.Text)


    End Sub

    Private Sub DataGridProject_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs) Handles DataGridProject.ItemDataBound


        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = _
                ListItemType.AlternatingItem Then

            Dim lb As System.Web.UI.WebControls.LinkButton

            lb = CType(e.Item.Cells(0).FindControl("cmdDel"), System.Web.UI.WebControls.LinkButton)
            lb.Attributes.Add("onclick", "return DeleteConfirm();")
        End If

    End Sub

    Private Sub BtnStudentRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStudentRecord.Click
        Try
            Dim testSTU_ID As String
            testSTU_ID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub
        End Try

        Response.Redirect("ModifyStudentInfo.aspx")
    End Sub
    Private Sub BtnProjectRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProjectRecord.Click
        Try
            Dim testSTU_ID As String
            testSTU_ID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub
        End Try

        Response.Redirect("ModifyStudentProject.aspx")
    End Sub

    Private Sub BtnSelectDifferentStu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectDifferentStu.Click
        Response.Redirect("ModifyStudentSelectDiff.aspx")
    End Sub

    Private Sub BtnCourseRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCourseRecord.Click
        Try
            Dim testSTU_ID As String
            testSTU_ID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub
        End Try

        Response.Redirect("ModifyStudentCourses.aspx")
    End Sub

    Private Sub BtnAddProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddProject.Click


        Dim result As String() = Split(DDLProjects.SelectedValue, " - ")

        Dim strCon As String

        strCon = ConfigurationManager.AppSettings("StudentRecords")

        ' Prepare SQL
        Dim strSQL2 As String = "SELECT PROJ_ID, PROJ_NAME FROM PROJECTNAME WHERE PROJ_NAME=?"

        ' Use a DataSet to hold the records retrieved
        Dim myConnection2 As New System.Data.OleDb.OleDbConnection(strCon)

        ' Prepare SQL
        Dim daRecord2 As New System.Data.OleDb.OleDbDataAdapter(strSQL2, myConnection2)
        daRecord2.SelectCommand.Parameters.AddWithValue("?", result(1))

        ' Fill the daRecord2 through the data adapter
        Dim dsRecord2 As New System.Data.DataSet()

        myConnection2.Open()
        daRecord2.Fill(dsRecord2, "ID")

        ' Create a DataView as the data source
        Dim dvRecord2 As System.Data.DataView
        dvRecord2 = dsRecord2.Tables(0).DefaultView
        result(1) = dvRecord2(0)(0)

        ' Get the Search Key
        Dim strSTU_ID As String
        strSTU_ID = Request.Cookies("Search")("SearchKey")

        ' Create one OleDbCommand using the connection string.
        Dim myAddNew As New System.Data.OleDb.OleDbCommand("INSERT INTO PROJECT ( STU_ID, PROJ_ID, PROJ_DATE )" & _
                            "SELECT ? AS Expr1, ? AS Expr2, ? AS Expr3;", _
                            New System.Data.OleDb.OleDbConnection(strCon))
        myAddNew.Parameters.AddWithValue("?", strSTU_ID)
        myAddNew.Parameters.AddWithValue("?", result(1))
        myAddNew.Parameters.AddWithValue("?", TxtProjDate.Text)

        myAddNew.Connection.Open()
        Try
            myAddNew.ExecuteNonQuery()
        Catch myerror As Exception
            myAddNew.Connection.Close()
            lblModifyGroup.ForeColor = System.Drawing.Color.Red
            lblModifyGroup.Text = "Student already has " & DDLProjects.SelectedValue & ". Please check the record."
            ' Any other failure leaves no such project for the student; the real error is shown then.
            daRecord2 = New System.Data.OleDb.OleDbDataAdapter("SELECT PROJ_ID FROM PROJECT WHERE STU_ID=? AND PROJ_ID=?", myConnection2)
            daRecord2.SelectCommand.Parameters.AddWithValue("?", strSTU_ID)
            daRecord2.SelectCommand.Parameters.AddWithValue("?", result(1))
            If daRecord2.Fill(New System.Data.DataSet()) = 0 Then lblModifyGroup.Text = "An error has occurred: " & Server.HtmlEncode(myerror.Message)
            myConnection2.Close()
            Exit Sub
        End Try

        myAddNew.Connection.Close()

        'Query the records after the new record has been added.
        myConnection2.Close()
        Call BindData(SortState2.Text)

    End Sub

    Private Sub CheckBoxShowPassed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxShowPassed.CheckedChanged
        CheckBoxShowFailed.Checked = False
        DataGridProject.CurrentPageIndex = 0
        Call BindData(SortState2.Text)
    End Sub

    Private Sub CheckBoxShowFailed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxShowFailed.CheckedChanged
        CheckBoxShowPassed.Checked = False
        DataGridProject.CurrentPageIndex = 0
        Call BindData(SortState2.Text)
    End Sub

End Class
