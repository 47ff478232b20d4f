''' <summary>
''' A Web Forms page that shows a printable graduation-plan sheet made of subject, course and grade
''' labels, each paired with a checkbox. ASP.NET first raises Init, which calls the designer's
''' InitializeComponent, and then raises Load, which sets bold or underline on selected labels. The
''' code-behind reads no data and sets no checkbox, so every label's text and every checkbox's state
''' come from the page markup or from the posted form. The protected fields are the only state the
''' two handlers share, and ASP.NET fills them in before either handler runs.
''' </summary>
Public Class GraduationPlansPRINT
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' ASP.NET assigns each protected WithEvents field to the markup control whose ID matches the
    ''' field name. If a field is renamed without changing its control ID, the field stays Nothing,
    ''' and the matching line in Page_Load then throws NullReferenceException.
    ''' </summary>
    Protected WithEvents lblSubject As System.Web.UI.WebControls.Label
    Protected WithEvents lblDate As System.Web.UI.WebControls.Label
    Protected WithEvents lblSubject2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblDate2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents lblCredit As System.Web.UI.WebControls.Label
    Protected WithEvents lblSocialStudies As System.Web.UI.WebControls.Label
    Protected WithEvents lblWriting As System.Web.UI.WebControls.Label
    Protected WithEvents lblMath As System.Web.UI.WebControls.Label
    Protected WithEvents lblReading As System.Web.UI.WebControls.Label
    Protected WithEvents lblScience As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' No code in this class reads or writes any of these checkboxes, so on a postback their
    ''' Checked values come only from what the browser sends back.
    ''' </summary>
    Protected WithEvents CheckBoxWriting As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxMath As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxReading As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxScience As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblEntryDate As System.Web.UI.WebControls.Label
    Protected WithEvents lblQuarinorEntryDate As System.Web.UI.WebControls.Label
    Protected WithEvents lblName As System.Web.UI.WebControls.Label
    Protected WithEvents ExitTAAS_TAKS As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxSocialStudies As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblEnglish As System.Web.UI.WebControls.Label
    Protected WithEvents lblPE As System.Web.UI.WebControls.Label
    Protected WithEvents lblGrade9 As System.Web.UI.WebControls.Label
    Protected WithEvents lblGrade10 As System.Web.UI.WebControls.Label
    Protected WithEvents lblGrade11 As System.Web.UI.WebControls.Label
    Protected WithEvents lblGrade12 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxGrade9 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGrade10 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGrade11 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGrade12 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lbl05credit1 As System.Web.UI.WebControls.Label
    Protected WithEvents lbl05credit2 As System.Web.UI.WebControls.Label
    Protected WithEvents lbl05credit3 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxPE1 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxPE2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxPE3 As System.Web.UI.WebControls.CheckBox
    ''' <summary>
    ''' The three FillOut labels are underlined in Page_Load, which sets them apart from the bold
    ''' subject headings.
    ''' </summary>
    Protected WithEvents lblNameFillOut As System.Web.UI.WebControls.Label
    Protected WithEvents lblEntryDateFillOut As System.Web.UI.WebControls.Label
    Protected WithEvents lblQuarinorEntryDateFillOut As System.Web.UI.WebControls.Label
    Protected WithEvents lblMathematics As System.Web.UI.WebControls.Label
    Protected WithEvents lblAlgebraI As System.Web.UI.WebControls.Label
    Protected WithEvents lblAlgebraIIMMA As System.Web.UI.WebControls.Label
    Protected WithEvents lblGeometry As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxAlgebraI As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxAlgebraIIMMA As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGeometry As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblSocialStudiesCredit As System.Web.UI.WebControls.Label
    Protected WithEvents lblUSHistory As System.Web.UI.WebControls.Label
    Protected WithEvents lblWH_WG As System.Web.UI.WebControls.Label
    Protected WithEvents lblGovernment As System.Web.UI.WebControls.Label
    Protected WithEvents lblEconomics As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxUSHistory As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxWH_WG As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxGovernment As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxEconomics As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblScienceCredit As System.Web.UI.WebControls.Label
    Protected WithEvents lblBiology As System.Web.UI.WebControls.Label
    Protected WithEvents lblIPC As System.Web.UI.WebControls.Label
    Protected WithEvents lblScience_WH_WG As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxScience_WH_WG As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblHealth As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Science_WH_WG As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxBiology As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxIPC As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblHealth2 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxHealth As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblSpeech As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxSpeech As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblSpeech2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblDesktopPublishing As System.Web.UI.WebControls.Label
    Protected WithEvents lblDesktopPublishing2 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxDesktop As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lblElectives As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_1 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_2 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_3 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_4 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_5 As System.Web.UI.WebControls.Label
    Protected WithEvents ID_Elective_6 As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxElective1 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective3 As System.Web.UI.WebControls.CheckBox
    ''' <summary>
    ''' The fields are declared with CheckBoxElective5 before CheckBoxElective4, but this order has
    ''' no effect, because binding matches each field by name.
    ''' </summary>
    Protected WithEvents CheckBoxElective5 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective4 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckBoxElective6 As System.Web.UI.WebControls.CheckBox

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    ''' <summary>
    ''' Init is raised before Load, so InitializeComponent runs before any styling is applied. Its
    ''' body is empty, so this call adds no behaviour of its own.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' The handler has no IsPostBack check, so it applies the styles on every request, first loads
    ''' and postbacks alike. Each Font setting is made on the control's style object, which ASP.NET
    ''' renders as inline style in the output. Only the labels named below are changed, and every
    ''' other label keeps the look set in markup.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The title, the TAAS/TAKS line and the credit label are bold, so they stand out as the
        ' sheet's main headings.
        lblTitle.Font.Bold = True
        ExitTAAS_TAKS.Font.Bold = True
        lblCredit.Font.Bold = True
        ' The two Subject and the two Date labels are underlined, each pair heading one of two
        ' matching columns on the sheet.
        lblSubject.Font.Underline = True
        lblSubject2.Font.Underline = True
        lblDate.Font.Underline = True
        lblDate2.Font.Underline = True
        ' The English and PE headings are bold. The course labels beneath them, such as the grade
        ' and 0.5-credit labels, are left as the markup sets them.
        lblEnglish.Font.Bold = True
        lblPE.Font.Bold = True
        lblEntryDateFillOut.Font.Underline = True
        lblQuarinorEntryDateFillOut.Font.Underline = True
        lblNameFillOut.Font.Underline = True
        ' These are the bold subject-area headings. lblScience_WH_WG is made bold, while the
        ' separate ID_Science_WH_WG label is not styled here.
        lblMathematics.Font.Bold = True
        lblSocialStudiesCredit.Font.Bold = True
        lblScienceCredit.Font.Bold = True
        lblScience_WH_WG.Font.Bold = True
        ' Health, Speech and Desktop Publishing are bold. Their second labels, lblHealth2,
        ' lblSpeech2 and lblDesktopPublishing2, are not styled here.
        lblHealth.Font.Bold = True
        lblSpeech.Font.Bold = True
        lblDesktopPublishing.Font.Bold = True
        ' Only the Electives heading is made bold. The six ID_Elective labels and their checkboxes
        ' get no styling from this code.
        lblElectives.Font.Bold = True


    End Sub

End Class
