Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.OleDb
Imports System.Web.Security
Imports System.Security
Imports System.Text
Imports System.Security.Cryptography
Imports System.Web.Mail
Imports System.Diagnostics.EventLog

Public Class Registeration
    Inherits System.Web.UI.Page

    'declaring variables
    Dim objConn As New OleDbConnection(ConfigurationManager.AppSettings("LoginRecords"))
    Dim objCmd As OleDbCommand
    Dim sqlCmd As String
    Dim objRng As New RNGCryptoServiceProvider()
    Dim intSaltSize As Integer = 16

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents TxtEmail As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents TxtUserName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents TxtPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents BtnRegister As System.Web.UI.WebControls.Button

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    'sub used to add the users info to the database
    Sub AddCredentials_Click(ByVal s As Object, ByVal e As EventArgs)

        sqlCmd = "INSERT INTO Users (Username, Salt, Pass, Email) VALUES (@Username, @Salt, @Pass, @Email)"

        objCmd = New OleDbCommand(sqlCmd, objConn)

        objCmd.Parameters.Add("@Username", TxtUserName.Text)

        Dim salt(intSaltSize) As Byte
        objRng.GetBytes(salt)
        Dim finalizedSalt As String = Convert.ToBase64String(salt)

        objCmd.Parameters.Add("@Salt", finalizedSalt)

        objCmd.Parameters.Add("@Pass", FormsAuthentication.HashPasswordForStoringInConfigFile(finalizedSalt + TxtPassword.Text, "SHA1"))

        objCmd.Parameters.Add("@Email", TxtEmail.Text)

        objConn.Open()
        Try
            objCmd.ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try


    End Sub


    Private Sub BtnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegister.Click
        AddCredentials_Click(e, e)

    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here

    End Sub

    
End Class
