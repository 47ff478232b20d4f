Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class Search
    Inherits System.Web.UI.Page
#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents LinkAllStudents As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblAsking As System.Web.UI.WebControls.Label
    Protected WithEvents BtnGroupSearch As System.Web.UI.WebControls.Button
    Protected WithEvents LinkInactiveStudents As System.Web.UI.WebControls.LinkButton
    Protected WithEvents LinkActiveStudents As System.Web.UI.WebControls.LinkButton
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents BtnSpecificSearch As System.Web.UI.WebControls.Button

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
        LinkAllStudents.Visible = False
        LinkActiveStudents.Visible = False
        LinkInactiveStudents.Visible = False
    End Sub

    Private Sub BtnIndividualSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSpecificSearch.Click
        lblAsking.Text = "You selected to perferm a individual search. Which category would you like to begin with?"
        'changes the colors of the buttons for eyecandy
        BtnSpecificSearch.Font.Bold = True
        BtnSpecificSearch.ForeColor = Color.Red
        BtnGroupSearch.ForeColor = Color.Black
        BtnGroupSearch.Font.Bold = False
        'makes the selection linkbuttons available for view
        LinkAllStudents.Visible = True
        LinkActiveStudents.Visible = True
        LinkInactiveStudents.Visible = True
        'cookie work
        Response.Cookies("Track")("TypeOneSearch") = "IndividualSearch"
        Response.Cookies("Track").Expires = DateTime.Today.AddDays(1)
        
    End Sub

    Private Sub BtnGroupSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGroupSearch.Click
        lblAsking.Text = "You selected to search by group. Which category would you like to begin with?"
        'changes the colors of the buttons for eyecandy
        BtnGroupSearch.ForeColor = Color.Red
        BtnGroupSearch.Font.Bold = True
        BtnSpecificSearch.Font.Bold = False
        BtnSpecificSearch.ForeColor = Color.Black
        'makes the selection linkbuttons available for view
        LinkAllStudents.Visible = True
        LinkActiveStudents.Visible = True
        LinkInactiveStudents.Visible = True
        'cookie work
        Response.Cookies("Track")("TypeOneSearch") = "GroupSearch"
        Response.Cookies("Track").Expires = DateTime.Today.AddDays(1)
    End Sub

    Private Sub LinkAllStudents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkAllStudents.Click
        Response.Cookies("Track")("Actvie_Inactive") = "All Students"
        Response.Cookies("Track").Expires = DateTime.Today.AddDays(1)
        'now to see if we are doing a individual or group search
        If Request.Cookies("Track")("TypeOneSearch") = "IndividualSearch" Then
            Response.Redirect("ModifyStudentSelectDiff.aspx")
        ElseIf Request.Cookies("Track")("TypeOneSearch") = "GroupSearch" Then
            Response.Redirect("Queries.aspx")
        End If
    End Sub

    Private Sub LinkActiveStudents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkActiveStudents.Click
        Response.Cookies("Track")("Actvie_Inactive") = "Active Students"
        Response.Cookies("Track").Expires = DateTime.Today.AddDays(1)
        'now to see if we are doing a individual or group search
        If Request.Cookies("Track")("TypeOneSearch") = "IndividualSearch" Then
            Response.Redirect("ModifyStudentSelectDiff.aspx")
        ElseIf Request.Cookies("Track")("TypeOneSearch") = "GroupSearch" Then
            Response.Redirect("Queries.aspx")
        End If
    End Sub

    Private Sub LinkInactiveStudents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkInactiveStudents.Click
        Response.Cookies("Track")("Actvie_Inactive") = "Inactive Students"
        Response.Cookies("Track").Expires = DateTime.Today.AddDays(1)
        'now to see if we are doing a individual or group search
        If Request.Cookies("Track")("TypeOneSearch") = "IndividualSearch" Then
            Response.Redirect("ModifyStudentSelectDiff.aspx")
        ElseIf Request.Cookies("Track")("TypeOneSearch") = "GroupSearch" Then
            Response.Redirect("Queries.aspx")
        End If
    End Sub
End Class
