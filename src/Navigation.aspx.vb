''' <summary>
''' Runs a menu shown in one frame of a frameset. Each link posts back to this page, and its handler
''' either shows or hides a level of sub-links or sends the content frame, frames[2] of the parent,
''' to another page. There are three branches: Search opens Group and Specific search, each of which
''' opens Active, Inactive and All choices; Add/Modify opens the student and project links; Report
''' opens the birthday link. Which links show is held only in each control's Visible flag, which
''' ASP.NET carries across postbacks in view state, so each handler changes only the links it names.
''' The leaf search choices write the chosen student status into the Track cookie in the same
''' response that moves the content frame.
''' </summary>
Public Class Navigation
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Each link is declared WithEvents so the Handles clauses below can bind its Click event to
    ''' the control of the same ID in the markup.
    ''' </summary>
    Protected WithEvents ReportLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents AllSpcSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents InactiveSpcSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents ActiveSpcSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents SpcfcSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents AllGrpSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents InactiveGrpSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents ActiveGrpSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents GrpSrchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents SearchLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents LOGOUT As System.Web.UI.WebControls.LinkButton
    Protected WithEvents MainLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents AddModifyLink As System.Web.UI.WebControls.LinkButton
    Protected WithEvents AddModifyStudent As System.Web.UI.WebControls.LinkButton
    Protected WithEvents AddModifyProject As System.Web.UI.WebControls.LinkButton
    Protected WithEvents RptBirthday As System.Web.UI.WebControls.LinkButton

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Attaches a client onclick to the logout link that runs before its postback. If
    ''' LogoutConfirm, a script defined outside this class, returns false, the browser drops the
    ''' postback and LOGOUT_Click does not run.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        LOGOUT.Attributes.Add("onclick", "return LogoutConfirm()")

    End Sub

    ''' <summary>
    ''' Opens the first search level. It hides every Active/Inactive/All choice from both branches,
    ''' shows Group and Specific search, and closes the Report and Add/Modify sub-links so only this
    ''' branch is open. Nothing is loaded into the content frame.
    ''' </summary>
    Private Sub SearchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLink.Click

        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        ActiveGrpSrchLink.Visible = False
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False

        GrpSrchLink.Visible = True
        SpcfcSrchLink.Visible = True
        RptBirthday.Visible = False
        AddModifyStudent.Visible = False
        AddModifyProject.Visible = False

    End Sub
    ''' <summary>
    ''' Shows the group status choices and hides the specific ones, so at most one set of three is
    ''' visible at a time. Group and Specific themselves stay shown.
    ''' </summary>
    Private Sub GrpSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpSrchLink.Click
        ActiveGrpSrchLink.Visible = True
        InactiveGrpSrchLink.Visible = True
        AllGrpSrchLink.Visible = True
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
    End Sub

    ''' <summary>
    ''' Leaf choice: collapses the group choices and both search-type links, leaving only the
    ''' top-level menu, then records the status and loads the group query page. Whatever reads the
    ''' cookie must use the subkey name Actvie_Inactive exactly as written here.
    ''' </summary>
    Private Sub ActiveGrpSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveGrpSrchLink.Click
        ActiveGrpSrchLink.Visible = False
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        GrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        ' Indexing Response.Cookies by name creates the Track cookie in this response if it is
        ' absent, and the value is stored as a subkey inside that one cookie. No expiry is set, so
        ' the browser keeps it as a session cookie.
        Response.Cookies("Track")("Actvie_Inactive") = "Active Students"
        Dim Link As String
        Dim SearchPage As String
        SearchPage = "Queries.aspx"
        ' frames[2] is the third frame of the parent frameset, counting from zero, and is the
        ' content frame. The cookie goes out in this same response, so the browser holds it before
        ' the script asks for the new page.
        Link = "<script language='javascript'>window.parent.frames[2].location='" + SearchPage + "';</script>"

        ' Every handler uses the same key, FrameScript. ASP.NET writes a startup script only once
        ' per key, and each postback runs one Click handler, so one navigation script goes out per
        ' response. It runs when the browser renders this menu page again.
        Page.RegisterStartupScript("FrameScript", Link)

    End Sub
    ''' <summary>
    ''' Same steps as the active group choice, but with the status text Inactive Students. The three
    ''' group handlers differ only in that text.
    ''' </summary>
    Private Sub InactiveGrpSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InactiveGrpSrchLink.Click
        ActiveGrpSrchLink.Visible = False
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        GrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        Response.Cookies("Track")("Actvie_Inactive") = "Inactive Students"
        Dim Link As String
        Dim SearchPage As String

        SearchPage = "Queries.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + SearchPage + "';</script>"

        Page.RegisterStartupScript("FrameScript", Link)

    End Sub
    ''' <summary>
    ''' Counterpart of GrpSrchLink_Click for the specific branch: it shows the three specific status
    ''' choices and hides the group ones.
    ''' </summary>
    Private Sub SpcfcSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpcfcSrchLink.Click
        ActiveSpcSrchLink.Visible = True
        InactiveSpcSrchLink.Visible = True
        AllSpcSrchLink.Visible = True
        ActiveGrpSrchLink.Visible = False
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
    End Sub
    ''' <summary>
    ''' Group choice with the status All Students; the steps are those of ActiveGrpSrchLink_Click.
    ''' </summary>
    Private Sub AllGrpSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllGrpSrchLink.Click
        ActiveGrpSrchLink.Visible = False
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        GrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        Response.Cookies("Track")("Actvie_Inactive") = "All Students"
        Dim Link As String
        Dim SearchPage As String

        SearchPage = "Queries.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + SearchPage + "';</script>"

        Page.RegisterStartupScript("FrameScript", Link)

    End Sub
    ''' <summary>
    ''' Specific-search leaf: it hides the specific choices and both search-type links and stores
    ''' Active Students in the same subkey the group branch uses. It then loads the student
    ''' selection page instead of the query page. For example, Specific then Inactive leaves the
    ''' subkey as Inactive Students and frames[2] at ModifyStudentSelectDiff.aspx.
    ''' </summary>
    Private Sub ActiveSpcSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveSpcSrchLink.Click
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
        GrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        Response.Cookies("Track")("Actvie_Inactive") = "Active Students"
        Dim Link As String
        Dim SearchPage As String
        SearchPage = "ModifyStudentSelectDiff.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + SearchPage + "';</script>"

        Page.RegisterStartupScript("FrameScript", Link)

    End Sub
    ''' <summary>
    ''' Specific branch with the status Inactive Students; otherwise the same as the active specific
    ''' choice.
    ''' </summary>
    Private Sub InactiveSpcSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InactiveSpcSrchLink.Click
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
        GrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        Response.Cookies("Track")("Actvie_Inactive") = "Inactive Students"
        Dim Link As String
        Dim SearchPage As String
        SearchPage = "ModifyStudentSelectDiff.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + SearchPage + "';</script>"

        Page.RegisterStartupScript("FrameScript", Link)

    End Sub
    ''' <summary>
    ''' Specific branch with the status All Students; otherwise the same as the active specific
    ''' choice.
    ''' </summary>
    Private Sub AllSpcSrchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllSpcSrchLink.Click
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
        GrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        Response.Cookies("Track")("Actvie_Inactive") = "All Students"
        Dim Link As String
        Dim SearchPage As String
        SearchPage = "ModifyStudentSelectDiff.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + SearchPage + "';</script>"

        Page.RegisterStartupScript("FrameScript", Link)

    End Sub
    ''' <summary>
    ''' Collapses every sub-link of all three branches, leaving only the top-level links, and
    ''' returns the content frame to the main page.
    ''' </summary>
    Private Sub MainLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainLink.Click

        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
        ActiveGrpSrchLink.Visible = False
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        GrpSrchLink.Visible = False
        RptBirthday.Visible = False
        AddModifyStudent.Visible = False
        AddModifyProject.Visible = False

        Dim Link As String
        Dim SearchPage As String

        SearchPage = "MainPage.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + SearchPage + "';</script>"

        Page.RegisterStartupScript("FrameScript", Link)
    End Sub
    ''' <summary>
    ''' Opens the report branch: it closes the search and Add/Modify sub-links and shows the
    ''' birthday link. Nothing loads until that link is clicked.
    ''' </summary>
    Private Sub ReportLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportLink.Click
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
        ActiveGrpSrchLink.Visible = False
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        GrpSrchLink.Visible = False
        AddModifyStudent.Visible = False
        AddModifyProject.Visible = False
        RptBirthday.Visible = True
    End Sub
    ''' <summary>
    ''' Runs only after the client confirmation lets the postback through. It loads the login page,
    ''' one folder up, into the content frame rather than replacing the whole frameset, and it
    ''' leaves menu visibility as it was.
    ''' </summary>
    Private Sub LOGOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LOGOUT.Click

        Dim Link As String
        Dim LoginPage As String
        LoginPage = "../login.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + LoginPage + "';</script>"
        Page.RegisterStartupScript("FrameScript", Link)

    End Sub

    Private Sub Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        ActiveGrpSrchLink.Visible = False
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
        GrpSrchLink.Visible = True
        SpcfcSrchLink.Visible = True
        RptBirthday.Visible = False
        AddModifyStudent.Visible = False
        AddModifyProject.Visible = False

        Dim Link As String
        Dim CurrentPage As String
        CurrentPage = "Select"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + CurrentPage + "';</script>"

        Page.RegisterStartupScript("FrameScript", Link)
    End Sub

    ''' <summary>
    ''' Opens the Add/Modify branch: it shows the student and project links and hides every search
    ''' and report sub-link.
    ''' </summary>
    Private Sub AddModifyLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddModifyLink.Click
        ActiveSpcSrchLink.Visible = False
        InactiveSpcSrchLink.Visible = False
        AllSpcSrchLink.Visible = False
        ActiveGrpSrchLink.Visible = False
        InactiveGrpSrchLink.Visible = False
        AllGrpSrchLink.Visible = False
        SpcfcSrchLink.Visible = False
        GrpSrchLink.Visible = False
        RptBirthday.Visible = False
        AddModifyStudent.Visible = True
        AddModifyProject.Visible = True
    End Sub

    ''' <summary>
    ''' Loads the student add/modify page. Both Add/Modify links stay visible, so the other can be
    ''' picked next without reopening the branch.
    ''' </summary>
    Private Sub AddModifyStudent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddModifyStudent.Click

        Dim Link As String
        Dim StudentPage As String
        StudentPage = "AddModifyStudent.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + StudentPage + "';</script>"
        Page.RegisterStartupScript("FrameScript", Link)
    End Sub

    ''' <summary>
    ''' Loads the student project page into the content frame. Menu visibility is unchanged.
    ''' </summary>
    Private Sub AddModifyProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddModifyProject.Click

        Dim Link As String
        Dim ProjectPage As String
        ProjectPage = "ModifyStudentProject.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + ProjectPage + "';</script>"
        Page.RegisterStartupScript("FrameScript", Link)
    End Sub

    Private Sub RptBirthday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RptBirthday.Click
        ' Unlike the Add/Modify leaf links, this one hides itself, closing the report branch while
        ' the birthday page loads.
        RptBirthday.Visible = False
        Dim Link As String
        Dim BirthdayPage As String
        BirthdayPage = "Birthday.aspx"
        Link = "<script language='javascript'>window.parent.frames[2].location='" + BirthdayPage + "';</script>"
        Page.RegisterStartupScript("FrameScript", Link)
    End Sub

End Class
