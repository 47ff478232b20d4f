Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class Report
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents BtnBirthday As System.Web.UI.WebControls.Button
    Protected WithEvents BtnAttendance As System.Web.UI.WebControls.Button
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label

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
        'Put user code to initialize the page here
        lblTitle.Text = "Reports"
    End Sub

    Private Sub BtnMainPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Response.Redirect("MainPage.aspx")
    End Sub

    Private Sub BtnCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
        lblTitle.ForeColor = Color.Red
        lblTitle.Text = "SORRY UNDER CONSTRUCTION!"
    End Sub

    Private Sub BtnAttendance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAttendance.Click

        lblTitle.ForeColor = Color.Red
        lblTitle.Text = "SORRY UNDER CONSTRUCTION!"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Response.Redirect("GraduationPlansPRINT.aspx")
    End Sub


    Private Sub BtnBirthday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBirthday.Click
        Response.Redirect("Birthday.aspx")
    End Sub
End Class
