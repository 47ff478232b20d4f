Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.OleDb
Imports System.Web.Security
Imports System.Security

Public Class login
    Inherits System.Web.UI.Page

    Dim objConn As New OleDbConnection(ConfigurationManager.AppSettings("LoginRecords"))

    Dim objCmd As OleDbCommand
    Dim objDR As OleDbDataReader

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents Form1 As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents label1 As System.Web.UI.WebControls.Label
    Protected WithEvents TxtPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnLogon As System.Web.UI.WebControls.Button
    Protected WithEvents lblCheck As System.Web.UI.WebControls.Label
    Protected WithEvents TxtUserName As System.Web.UI.WebControls.TextBox

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()

    End Sub

#End Region

    Private Sub SetFocus(ByVal ctrl As Control)
        Dim focusScript As String = "<script language='javascript'>" + "document.getElementById('" + ctrl.ClientID + "').focus();</script>"

        Page.RegisterStartupScript("FocusScript", focusScript)
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'will be used to erase the session and also destroy the cookie to ensure that there is no one else logged. 
        If Not Page.IsPostBack Then
            Session.Abandon()
            FormsAuthentication.SignOut()
        End If

        SmartNavigation = False

        'the following javascript will prevent the page from being loaded with a frame
        Dim strJavaScript As String
        strJavaScript = "<script language='javascript'>" & "if(window != window.top) { window.top.location.href = window.location.href; } " & "</script>"
        Page.RegisterStartupScript("FrameCheck", strJavaScript)

        SetFocus(TxtUserName)

    End Sub

    Function CheckCredentials(ByVal Username As String, ByVal Password As String) As Boolean

        Dim tempPass As String

        objConn.Open()
        Try

            objCmd = New OleDbCommand("SELECT Salt, Pass FROM Users WHERE Username=@givenUsername", objConn)
            objCmd.Parameters.Add("@givenUsername", Username)

            objDR = objCmd.ExecuteReader()

            If objDR.Read() Then

                Dim tempSalt As String = objDR("Salt")
                Dim tempHashedPass As String = objDR("Pass")

                tempPass = FormsAuthentication.HashPasswordForStoringInConfigFile(tempSalt + Password, "SHA1")

                Return (tempHashedPass = tempPass)
            End If

            Return False
        Finally
            ' Closing the connection also closes the reader.
            objConn.Close()
        End Try
    End Function

    Sub CheckCredentials_Click(ByVal s As Object, ByVal e As EventArgs)


        If CheckCredentials(TxtUserName.Text, TxtPassword.Text) Then

            lblCheck.Visible = False

            FormsAuthentication.SetAuthCookie(TxtUserName.Text, True)
            Response.Redirect("EvtaTro/EvtaTro.aspx")

        Else
            lblCheck.Visible = True
            lblCheck.Text = "Invalid User name and/or password!!"
        End If

    End Sub

    Private Sub Logon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLogon.Click
        CheckCredentials_Click(e, e)

    End Sub
End Class
