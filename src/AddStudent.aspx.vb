' Collects a new student's details on a web form and saves them as one row of the STUDENT table.
' On the first request Page_Load fills the day, month, year and grade dropdowns and binds them all
' at once, while every request moves the browser's focus with injected script. BtnSubmit_Click
' trims the text boxes, checks the required fields, the ID, the phone and three optional dates,
' then runs a positional OleDb insert. On success it puts the ID and name in a cookie and
' redirects. lblTitle and the field labels are the only error channel: each failed check turns
' them red and returns without saving.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Web.UI
Imports System.Text.RegularExpressions
Imports System.Web.UI.WebControls
Imports System.ComponentModel
Imports System.ComponentModel.PropertyDescriptor
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Web.Mail
Imports System.Configuration

Public Class AddStudent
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

    ''' <summary>
    ''' Runs on every request, just before rendering. It uses a different script key from SetFocus,
    ''' so both focus scripts are written to the page.
    ''' </summary>
    Private Sub Page_PreRender(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.PreRender
        Dim strJavascript As String
        strJavascript = "<script language='javascript'>" & "document.getElementById('" & TxtFirstName.ClientID & "').focus();</script>"
        Page.RegisterClientScriptBlock("FocusScript1", strJavascript)
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dropdowns are filled only on the first request. Postbacks rely on the controls
        ' keeping their items and selections between requests, so rebinding here would wipe the
        ' user's choices.
        If Not Page.IsPostBack Then

            ' Entry 0 is blank in every list built here. BtnSubmit_Click tests for that blank
            ' value to tell "date not given" from "date given", and BtnClear_Click resets each
            ' dropdown to index 0.
            Dim myArrayList As New ArrayList
            myArrayList.Add("")
            myArrayList.Add("1")
            myArrayList.Add("2")
            myArrayList.Add("3")
            myArrayList.Add("4")
            myArrayList.Add("5")
            myArrayList.Add("6")
            myArrayList.Add("7")
            myArrayList.Add("8")
            myArrayList.Add("9")
            myArrayList.Add("10")
            myArrayList.Add("11")
            myArrayList.Add("12")
            myArrayList.Add("13")
            myArrayList.Add("14")
            myArrayList.Add("15")
            myArrayList.Add("16")
            myArrayList.Add("17")
            myArrayList.Add("18")
            myArrayList.Add("19")
            myArrayList.Add("20")
            myArrayList.Add("21")
            myArrayList.Add("22")
            myArrayList.Add("23")
            myArrayList.Add("24")
            myArrayList.Add("25")
            myArrayList.Add("26")
            myArrayList.Add("27")
            myArrayList.Add("28")
            myArrayList.Add("29")
            myArrayList.Add("30")
            myArrayList.Add("31")

            ' One list object is shared by all three day dropdowns. Nothing is bound yet; each
            ' DataSource only holds a reference until Page.DataBind runs below.
            Me.DDL_DOB_Day.DataSource = myArrayList
            Me.DDL_Quarinor_EntryDateDay.DataSource = myArrayList
            Me.DDL_HS_EntryDateDay.DataSource = myArrayList

            myArrayList = Nothing
            ' Pointing the variable at a new list leaves the earlier DataSources still holding the
            ' day list.
            myArrayList = New ArrayList
            ' The position of each month in this list is its month number, because the blank sits
            ' at index 0 (March is index 3). BtnSubmit_Click relies on this by using
            ' SelectedIndex, not the text, as the month.
            myArrayList.Add("")
            myArrayList.Add("Janurary")
            myArrayList.Add("Feburary")
            myArrayList.Add("March")
            myArrayList.Add("April")
            myArrayList.Add("May")
            myArrayList.Add("June")
            myArrayList.Add("July")
            myArrayList.Add("August")
            myArrayList.Add("September")
            myArrayList.Add("October")
            myArrayList.Add("November")
            myArrayList.Add("December")

            Me.DDL_Quarinor_EntryDateMonth.DataSource = myArrayList
            Me.DDL_DOB_Month.DataSource = myArrayList
            Me.DDL_HS_EntryDateMonth.DataSource = myArrayList

            myArrayList = Nothing
            myArrayList = New ArrayList
            myArrayList.Add("")
            ' Birth years run from 1982 to 2020.
            myArrayList.Add("1982")
            myArrayList.Add("1983")
            myArrayList.Add("1984")
            myArrayList.Add("1985")
            myArrayList.Add("1986")
            myArrayList.Add("1987")
            myArrayList.Add("1988")
            myArrayList.Add("1989")
            myArrayList.Add("1990")
            myArrayList.Add("1991")
            myArrayList.Add("1992")
            myArrayList.Add("1993")
            myArrayList.Add("1994")
            myArrayList.Add("1995")
            myArrayList.Add("1996")
            myArrayList.Add("1997")
            myArrayList.Add("1998")
            myArrayList.Add("1999")
            myArrayList.Add("2000")
            myArrayList.Add("2001")
            myArrayList.Add("2002")
            myArrayList.Add("2003")
            myArrayList.Add("2004")
            myArrayList.Add("2005")
            myArrayList.Add("2006")
            myArrayList.Add("2007")
            myArrayList.Add("2008")
            myArrayList.Add("2009")
            myArrayList.Add("2010")
            myArrayList.Add("2011")
            myArrayList.Add("2012")
            myArrayList.Add("2013")
            myArrayList.Add("2014")
            myArrayList.Add("2015")
            myArrayList.Add("2016")
            myArrayList.Add("2017")
            myArrayList.Add("2018")
            myArrayList.Add("2019")
            myArrayList.Add("2020")

            Me.DDL_DOB_Year.DataSource = myArrayList

            myArrayList = Nothing
            myArrayList = New ArrayList
            myArrayList.Add("")
            ' Entry years run from 1990 to 2025 and are shared by the Quarinor and high school
            ' entry dropdowns.
            myArrayList.Add("1990")
            myArrayList.Add("1991")
            myArrayList.Add("1992")
            myArrayList.Add("1993")
            myArrayList.Add("1994")
            myArrayList.Add("1995")
            myArrayList.Add("1996")
            myArrayList.Add("1997")
            myArrayList.Add("1998")
            myArrayList.Add("1999")
            myArrayList.Add("2000")
            myArrayList.Add("2001")
            myArrayList.Add("2002")
            myArrayList.Add("2003")
            myArrayList.Add("2004")
            myArrayList.Add("2005")
            myArrayList.Add("2006")
            myArrayList.Add("2007")
            myArrayList.Add("2008")
            myArrayList.Add("2009")
            myArrayList.Add("2010")
            myArrayList.Add("2011")
            myArrayList.Add("2012")
            myArrayList.Add("2013")
            myArrayList.Add("2014")
            myArrayList.Add("2015")
            myArrayList.Add("2016")
            myArrayList.Add("2017")
            myArrayList.Add("2018")
            myArrayList.Add("2019")
            myArrayList.Add("2020")
            myArrayList.Add("2021")
            myArrayList.Add("2022")
            myArrayList.Add("2023")
            myArrayList.Add("2024")
            myArrayList.Add("2025")

            Me.DDL_Quarinor_EntryDateYear.DataSource = myArrayList
            Me.DDL_HS_EntryDateYear.DataSource = myArrayList

            Dim myArrayListGrade As New ArrayList
            myArrayListGrade.Add("")
            myArrayListGrade.Add("9")
            myArrayListGrade.Add("10")
            myArrayListGrade.Add("11")
            myArrayListGrade.Add("12")
            Me.DDL_Grade.DataSource = myArrayListGrade
            ' A single call binds every dropdown on the page to the DataSource assigned above.
            Page.DataBind()

        End If
        ' Runs on postbacks too, so focus returns to the student ID box after every round trip,
        ' including failed submits.
        SetFocus(TxtStudentID)
    End Sub

    ''' <summary>
    ''' Emits a startup script that calls focus() on the control's client-side id in the browser.
    ''' </summary>
    Private Sub SetFocus(ByVal ctrl As Control)

        'Define the JavaScript function
        Dim focusScript As String = "<script language='javascript'>" & "document.getElementById('" & ctrl.ClientID & "').focus();</script>"
        ' A second registration under the same key in one request is ignored, so only the first
        ' SetFocus call per request takes effect.
        Page.RegisterStartupScript("FocusScript", focusScript)

    End Sub

    ''' <summary>
    ''' The student is saved only if the name and ID are present, the ID passes the ID tests,
    ''' the phone holds seven digits, and each date is either fully chosen or fully blank. Otherwise
    ''' the form stays with the reason in lblTitle.
    ''' </summary>
    Private Sub BtnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSubmit.Click

        'setting the default color of 3 obilgatory fields
        lblStudentID.ForeColor = Color.Black
        lblFirstName.ForeColor = Color.Black
        lblLastName.ForeColor = Color.Black

        '---------------------------
        'filter the string
        Dim myFilter As Regex = New Regex("^\s+|\s+$|(?<=\s)\s+")
        TxtStudentID.Text = myFilter.Replace(TxtStudentID.Text, "")
        TxtFirstName.Text = myFilter.Replace(TxtFirstName.Text, "")
        TxtLastName.Text = myFilter.Replace(TxtLastName.Text, "")
        TxtGuardianName.Text = myFilter.Replace(TxtGuardianName.Text, "")
        TxtAddress.Text = myFilter.Replace(TxtAddress.Text, "")
        TxtZipCode.Text = myFilter.Replace(TxtZipCode.Text, "")
        TxtPhoneNumber1.Text = myFilter.Replace(TxtPhoneNumber1.Text, "")

        '-----------------------------
        'checking the missing parameters
        If TxtLastName.Text = "" Then
            lblTitle.ForeColor = Color.Red
            lblLastName.ForeColor = Color.Red
            lblTitle.Text = "Please fill out the last name."
        End If
        If TxtFirstName.Text = "" Then
            lblTitle.ForeColor = Color.Red
            lblTitle.Text = "Please fill out the first name."
            lblFirstName.ForeColor = Color.Red
        End If
        If TxtStudentID.Text = "" Then
            lblTitle.ForeColor = Color.Red
            lblTitle.Text = "Please fill out the student ID."
            lblStudentID.ForeColor = Color.Red
        End If

        'If something empty stop this sub
        If TxtLastName.Text = "" Or TxtFirstName.Text = "" Or TxtStudentID.Text = "" Then
            Exit Sub
        End If

        '-------------------------------------
        'checking the regex parameters
        Dim myRegexStudentID As Regex = New Regex("\d{9,9}")
        Dim myRegexDash As Regex = New Regex("-")
        ' Dashes are removed before testing, so "123-45-6789" is checked and stored as
        ' "123456789". The phone number gets the same treatment, so "555-1234" is tested as
        ' "5551234".
        TxtStudentID.Text = myRegexDash.Replace(TxtStudentID.Text, "")
        TxtPhoneNumber1.Text = myRegexDash.Replace(TxtPhoneNumber1.Text, "")

        ' Letters and punctuation reject the ID, and so does one without nine digits in a row.
        Dim myRegex As Regex = New Regex("[a-zA-Z/*-+_=[\\{\}\|;:'""""/?.>,<)(*&^%$#@!~`\]]")
        If myRegex.IsMatch(TxtStudentID.Text) Or Not myRegexStudentID.IsMatch(TxtStudentID.Text) Then
            lblTitle.ForeColor = Color.Red
            lblStudentID.ForeColor = Color.Red
            lblTitle.Text = "Invaild Student ID. Please try again."
        Else

            ' This passes only for exactly seven digits. After the dashes are removed above, a dash
            ' is inserted after the third character, so "555-1234" is stored as "555-1234" again.
            Dim myRegexPhone As Regex = New Regex("^\d{7,7}$")
            If myRegexPhone.IsMatch(TxtPhoneNumber1.Text) = False Then
                lblTitle.ForeColor = Color.Red
                lblTitle.Text = "Invaild phone number. Please input a 7 digit number."
                lblPhoneNumber.ForeColor = Color.Red

            Else
                '---------------------------------
                'converting data
                'converting the phone number
                TxtPhoneNumber1.Text = TxtPhoneNumber1.Text.Insert(3, "-")

                'converting the DOB data
                Dim DOB As String
                ' Each date has three outcomes. All three parts blank leaves the variable Nothing.
                ' All three chosen builds the string. A partial choice is an error that stops the
                ' save.
                If DDL_DOB_Day.SelectedValue = "" And DDL_DOB_Month.SelectedValue = "" And DDL_DOB_Year.SelectedValue = "" Then
                ElseIf DDL_DOB_Day.SelectedValue <> "" And DDL_DOB_Month.SelectedValue <> "" And DDL_DOB_Year.SelectedValue <> "" Then
                    lblDOB.ForeColor = Color.Black
                    ' The month comes from its index and the day and year from their text. March,
                    ' 14, 2005 gives "3/14/2005", with no leading zeros.
                    DOB = CStr(DDL_DOB_Month.SelectedIndex) + "/" + DDL_DOB_Day.SelectedValue + "/" + DDL_DOB_Year.SelectedValue
                Else
                    lblTitle.Text = "Invaild date of birth. Please try again."
                    lblTitle.ForeColor = Color.Red
                    lblDOB.ForeColor = Color.Red
                    Exit Sub
                End If

                'converting the Quarinor_EntryDate data
                Dim QuarinorEntryDate As String
                ' Same three-way rule as the date of birth, for the Quarinor entry date.
                If DDL_Quarinor_EntryDateDay.SelectedValue = "" And DDL_Quarinor_EntryDateMonth.SelectedValue = "" And DDL_Quarinor_EntryDateYear.SelectedValue = "" Then
                ElseIf DDL_Quarinor_EntryDateDay.SelectedValue <> "" And DDL_Quarinor_EntryDateMonth.SelectedValue <> "" And DDL_Quarinor_EntryDateYear.SelectedValue <> "" Then
                    lblQuarinorEntryDate.ForeColor = Color.Black
                    QuarinorEntryDate = CStr(DDL_Quarinor_EntryDateMonth.SelectedIndex) + "/" + DDL_Quarinor_EntryDateDay.SelectedValue + "/" + DDL_Quarinor_EntryDateYear.SelectedValue
                Else
                    lblTitle.Text = "Invaild date of Quarinor entry date. Please try again."
                    lblTitle.ForeColor = Color.Red
                    lblQuarinorEntryDate.ForeColor = Color.Red
                    Exit Sub
                End If

                'converting the HS_EntryDate data
                Dim HS_EntryDate As String
                ' Same three-way rule again, for the high school entry date.
                If DDL_HS_EntryDateDay.SelectedValue = "" And DDL_HS_EntryDateMonth.SelectedValue = "" And DDL_HS_EntryDateYear.SelectedValue = "" Then
                ElseIf DDL_HS_EntryDateDay.SelectedValue <> "" And DDL_HS_EntryDateMonth.SelectedValue <> "" And DDL_HS_EntryDateYear.SelectedValue <> "" Then
                    lblHighSchoolEntryDate.ForeColor = Color.Black
                    HS_EntryDate = CStr(DDL_HS_EntryDateMonth.SelectedIndex) + "/" + DDL_HS_EntryDateDay.SelectedValue + "/" + DDL_HS_EntryDateYear.SelectedValue
                Else
                    lblTitle.Text = "Invaild high school entry date. Please try again."
                    lblTitle.ForeColor = Color.Red
                    lblHighSchoolEntryDate.ForeColor = Color.Red
                    Exit Sub
                End If

                ' The connection string is read from the StudentRecords app setting on each
                ' submit.
                Dim strcon As String = ConfigurationManager.AppSettings("StudentRecords")
                ' OleDb fills "?" placeholders by position, not by name. The AddWithValue calls
                ' below must stay in exactly this column order.
                Dim sqlIns As String = "INSERT INTO STUDENT ( STU_ID, STU_FNAME, STU_LNAME, STU_ADDRESS, STU_ZIP_CODE, STU_PHONE, STU_DOB, STU_GUARDIAN_NAME, STU_HIGH_SCHOOL_ENTRY, STU_CLASS, STU_WORK_PROGRAM, STU_CHILD, STU_NURSERY, STU_ENTRY_DATE )" & _
                                      " VALUES ( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? );"

                Dim myCommand As New OleDbCommand(sqlIns, New OleDbConnection(strcon))
                myCommand.Parameters.AddWithValue("@StudentID", TxtStudentID.Text)
                myCommand.Parameters.AddWithValue("@FirstName", TxtFirstName.Text)
                myCommand.Parameters.AddWithValue("@LastName", TxtLastName.Text)
                myCommand.Parameters.AddWithValue("@Address", TxtAddress.Text)
                myCommand.Parameters.AddWithValue("@ZipCode", TxtZipCode.Text)
                myCommand.Parameters.AddWithValue("@Phone", TxtPhoneNumber1.Text)
                ' Concatenating with "" turns a date left as Nothing into an empty string, so a
                ' blank date is sent as "".
                myCommand.Parameters.AddWithValue("@DOB", DOB & "")
                myCommand.Parameters.AddWithValue("@GuardianName", TxtGuardianName.Text)
                myCommand.Parameters.AddWithValue("@HighSchoolEntry", HS_EntryDate & "")
                ' The grade is sent as its text ("9" to "12"), or "" if none is chosen.
                myCommand.Parameters.AddWithValue("@Class", DDL_Grade.SelectedValue)
                ' The three checkbox values are sent as Booleans, not strings.
                myCommand.Parameters.AddWithValue("@WorkProgram", CheckBoxEnrollWorkProgram.Checked)
                myCommand.Parameters.AddWithValue("@Child", CheckboxChildren.Checked)
                myCommand.Parameters.AddWithValue("@Nursery", CheckboxNursery.Checked)
                myCommand.Parameters.AddWithValue("@EntryDate", QuarinorEntryDate & "")
                ' The connection is opened before the Try block. Each path out of the insert
                ' closes it: the success path below and the Catch block.
                myCommand.Connection.Open()

                Try
                    myCommand.ExecuteNonQuery()
                Catch myEx As Exception
                    myCommand.Connection.Close()
                    lblTitle.ForeColor = Color.Red
                    lblTitle.Text = "Student ID already exist! Please double check the number."
                    ' Any other failure leaves no student under this ID; the real error is shown then.
                    Dim myLookup As New OleDbCommand("SELECT STU_ID FROM STUDENT WHERE STU_ID=?", myCommand.Connection)
                    myLookup.Parameters.AddWithValue("@StudentID", TxtStudentID.Text)
                    ' Fill returns the number of rows loaded. If it finds a row with this ID, the
                    ' duplicate message stays. If it finds none, the exception text replaces it,
                    ' HTML-encoded so it shows as plain text in the label.
                    If New OleDbDataAdapter(myLookup).Fill(New DataSet) = 0 Then lblTitle.Text = "Sorry! An error occurred: " & Server.HtmlEncode(myEx.Message)
                    Exit Sub
                End Try

                myCommand.Connection.Close()


                ' The ID and "First Last" name go into the StudentTemp cookie as subkeys. The
                ' cookie is sent with the redirect response, so the browser holds it when it
                ' requests AddStudentClass.aspx.
                Response.Cookies("StudentTemp").Item("ID") = TxtStudentID.Text
                Response.Cookies("StudentTemp").Item("Name") = TxtFirstName.Text + " " + TxtLastName.Text

                ' Redirect ends this response, so nothing runs after it on the success path.
                Response.Redirect("AddStudentClass.aspx")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Empties every text box and sets each dropdown to its blank entry at index 0. A later submit
    ''' then treats all three dates as not given.
    ''' </summary>
    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        'reset all user inputs
        TxtAddress.Text = ""
        TxtZipCode.Text = ""
        TxtLastName.Text = ""
        TxtStudentID.Text = ""
        TxtFirstName.Text = ""
        TxtGuardianName.Text = ""
        TxtPhoneNumber1.Text = ""

        DDL_Grade.SelectedIndex = 0
        DDL_DOB_Day.SelectedIndex = 0
        DDL_DOB_Year.SelectedIndex = 0
        DDL_DOB_Month.SelectedIndex = 0

        DDL_HS_EntryDateDay.SelectedIndex = 0
        DDL_HS_EntryDateYear.SelectedIndex = 0
        DDL_Quarinor_EntryDateDay.SelectedIndex = 0
        DDL_HS_EntryDateMonth.SelectedIndex = 0
        DDL_Quarinor_EntryDateYear.SelectedIndex = 0
        DDL_Quarinor_EntryDateMonth.SelectedIndex = 0

        ' Unchecking the boxes makes a later insert send False for all three flags.
        CheckBoxEnrollWorkProgram.Checked = False
        CheckboxChildren.Checked = False
        CheckboxNursery.Checked = False

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if the page markup wires a control's click event to
    ''' it.
    ''' </summary>
    Private Sub BtnMainPage_Click(ByVal sender As Object, ByVal e As EventArgs)
        Response.Redirect("MainPage.aspx")
    End Sub

    ''' <summary>
    ''' Also has no Handles clause. The close script is written into this postback's response, so
    ''' the browser window closes only after that response loads.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim strjscript As String
        strjscript = "<script language='javascript'> { window.close();}</script>"
        Page.RegisterStartupScript("CloseScript", strjscript)
        Page.Validate()
    End Sub
End Class
