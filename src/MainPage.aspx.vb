''' <summary>
''' Handles clauses depend on the WithEvents fields in the designer partial class, so renaming a
''' button there breaks its handler.
''' </summary>
Public Class MainPage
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

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
    End Sub

    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        ' Redirect ends the response here, so later code in this request never runs; the path
        ' resolves relative to this page's folder.
        Response.Redirect("SelectSearch.aspx")
    End Sub

    Private Sub BtnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReport.Click
        Response.Redirect("Report.aspx")
    End Sub

    Private Sub BtnAddNewStudent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddNewStudent.Click
        Response.Redirect("AddStudent.aspx")
    End Sub
End Class
