''' <summary>
''' The birthday report: the students whose date of birth falls in the current month.
''' </summary>
Public Class Birthday
    Inherits System.Web.UI.Page

    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents lblNone As System.Web.UI.WebControls.Label
    Protected WithEvents DataGridBirthday As System.Web.UI.WebControls.DataGrid

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = "Birthdays in " & MonthName(Today.Month)

        ' STU_DOB is stored "M/D/YYYY", so the month number and its slash start the text; "1/%"
        ' does not match "10/", "11/" or "12/".
        Dim daRecord As New System.Data.OleDb.OleDbDataAdapter("SELECT STU_ID, STU_FNAME, STU_LNAME, STU_DOB FROM STUDENT " & _
                            "WHERE STU_DOB LIKE ? ORDER BY STU_LNAME", _
                            New System.Data.OleDb.OleDbConnection(ConfigurationManager.AppSettings("StudentRecords")))
        daRecord.SelectCommand.Parameters.AddWithValue("?", Today.Month & "/%")

        Dim dsRecord As New System.Data.DataSet()
        daRecord.Fill(dsRecord, "Birthday")
        DataGridBirthday.DataSource = dsRecord
        DataGridBirthday.DataBind()
        lblNone.Visible = (dsRecord.Tables(0).Rows.Count = 0)
    End Sub
End Class
