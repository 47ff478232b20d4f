Option Strict On

Public Class AddModifyStudent
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents BtnModifyStudent As System.Web.UI.WebControls.Button
    Protected WithEvents BtnAddStudent As System.Web.UI.WebControls.Button

    Private Sub BtnAddStudent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddStudent.Click
        ' The relative path resolves against this page's folder, so AddStudent.aspx must sit
        ' beside it.
        Response.Redirect("AddStudent.aspx")
    End Sub

    Private Sub BtnModifyStudent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnModifyStudent.Click
        ' Redirect ends the current response here, so no code placed after it would run.
        Response.Redirect("ModifyStudentInfo.aspx")
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

End Class
