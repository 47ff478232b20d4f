''' <summary>
''' Edits one row of the STUDENT table through OLE DB, using the connection string in the
''' "StudentRecords" app setting. The student key comes from the "SearchKey" value of the "Search"
''' cookie, and every handler that needs it sends the user to ModifyStudentSelectDiff.aspx when the
''' cookie is absent. On the first request Page_Load calls BtnStudentRecord_Click, which builds and
''' binds the dropdown lists and then copies the row into the controls; postbacks do not reload it.
''' Changing the ID box runs a lookup that rewrites the cookie and reloads the form. Update trims,
''' validates and writes every field back; Delete removes the row whose ID is in the box. Dates are
''' stored as "month/day/year" text, where the month is the dropdown index, so loading and saving
''' must agree on that format.
''' </summary>
Public Class Modify
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Protected WithEvents lblModifyGroup As System.Web.UI.WebControls.Label
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents BtnStudentRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCourseRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnProjectRecord As System.Web.UI.WebControls.Button
    Protected WithEvents BtnDelete As System.Web.UI.WebControls.Button
    Protected WithEvents lblModifyInfo As System.Web.UI.WebControls.Label
    Protected WithEvents lblAddress As System.Web.UI.WebControls.Label
    Protected WithEvents lblZipCode As System.Web.UI.WebControls.Label
    Protected WithEvents lblPhoneNumber As System.Web.UI.WebControls.Label
    Protected WithEvents lblGuardianName As System.Web.UI.WebControls.Label
    Protected WithEvents lblHighSchoolEntryDate As System.Web.UI.WebControls.Label
    Protected WithEvents lblQuarinorEntryDate As System.Web.UI.WebControls.Label
    Protected WithEvents lblDOB As System.Web.UI.WebControls.Label
    Protected WithEvents lbl361 As System.Web.UI.WebControls.Label
    Protected WithEvents lblLastName As System.Web.UI.WebControls.Label
    Protected WithEvents lblFirstName As System.Web.UI.WebControls.Label
    Protected WithEvents lblStudentID As System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxEnrollWorkProgram As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckboxNursery As System.Web.UI.WebControls.CheckBox
    Protected WithEvents CheckboxChildren As System.Web.UI.WebControls.CheckBox
    Protected WithEvents DDL_Grade As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_Quarinor_EntryDateYear As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_Quarinor_EntryDateDay As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_Quarinor_EntryDateMonth As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_HS_EntryDateYear As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_HS_EntryDateDay As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_HS_EntryDateMonth As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_DOB_Year As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_DOB_Day As System.Web.UI.WebControls.DropDownList
    Protected WithEvents DDL_DOB_Month As System.Web.UI.WebControls.DropDownList
    Protected WithEvents TxtPhoneNumber1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents TxtZipCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents TxtAddress As System.Web.UI.WebControls.TextBox
    Protected WithEvents TxtGuardianName As System.Web.UI.WebControls.TextBox
    Protected WithEvents TxtLastName As System.Web.UI.WebControls.TextBox
    Protected WithEvents TxtStudentID As System.Web.UI.WebControls.TextBox
    Protected WithEvents REzip As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents lblGrade As System.Web.UI.WebControls.Label
    Protected WithEvents lblDelete As System.Web.UI.WebControls.Label
    Protected WithEvents BtnSelectDifferentStu As System.Web.UI.WebControls.Button
    Protected WithEvents BtnUpdate As System.Web.UI.WebControls.Button
    Protected WithEvents TxtFirstNameM As System.Web.UI.WebControls.TextBox
    Protected WithEvents TxtFirstName As System.Web.UI.WebControls.TextBox

''' <summary>
''' Builds a startup script that focuses the control by its client-side ID. RegisterStartupScript
''' keeps only one script per key, so within one request only the first call under "FocusScript"
''' takes effect.
''' </summary>
Private Sub SetFocus(ByVal ctrl As System.Web.UI.Control)
    Dim focusScript As String = "<script language='javascript'>" & "document.getElementById('" & ctrl.ClientID _
    & "').focus();</script>"

    Page.RegisterStartupScript("FocusScript", focusScript)
End Sub

    ''' <summary>
    ''' Runs on every request, before any button's click handler, so the tab styling and the cookie
    ''' check apply to each postback as well.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = "Modifying Student Record"
        BtnStudentRecord.Font.Bold = True
        BtnCourseRecord.Font.Bold = False
        BtnProjectRecord.Font.Bold = False
        BtnStudentRecord.ForeColor = System.Drawing.Color.Red
        BtnCourseRecord.ForeColor = System.Drawing.Color.Black
        BtnProjectRecord.ForeColor = System.Drawing.Color.Black

        Dim StrStudentID As String
        ' When the "Search" cookie is missing, Request.Cookies returns Nothing and indexing it
        ' throws, which is what sends the user back to the selection page.
        Try
            StrStudentID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub
        End Try

        ' The record is read from the database only on the first request; on postbacks the
        ' controls keep what the user typed, so loading here again would overwrite their edits
        ' before Update reads them.
        If Not Page.IsPostBack Then
            BtnStudentRecord_Click(e, e)
        End If
        ' A false return from UpdateConfirm in the browser cancels the submit, so BtnUpdate_Click
        ' runs only after the user confirms.
        BtnUpdate.Attributes.Add("onclick", "return UpdateConfirm();")
    End Sub

    ''' <summary>
    ''' Loads the student named by the cookie into the form; it is also called directly from
    ''' Page_Load and from the lookup. It fills the day, month, year and grade lists, binds them,
    ''' and only then sets the selections, because an item can be selected only after the bound list
    ''' exists.
    ''' </summary>
    Private Sub BtnStudentRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStudentRecord.Click
        Dim StrStudentID As String
        Try
            StrStudentID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub
        End Try

        Dim ArrlstDay, ArrlstYear, ArrlstGrade As ArrayList
        Dim Conn As System.Data.OleDb.OleDbConnection
        Dim MyDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim MyDataSet As DataSet
        Dim MyDataView As DataView

        Dim StrConnectionString As String
        Dim StrSQL As String
        StrConnectionString = ConfigurationManager.AppSettings("StudentRecords")
        ' The "?" placeholder is filled by position from the single parameter added below, so the
        ' ID never becomes part of the SQL text.
        StrSQL = "SELECT * FROM STUDENT WHERE STU_ID=?"
        Conn = New System.Data.OleDb.OleDbConnection(StrConnectionString)
        MyDataAdapter = New System.Data.OleDb.OleDbDataAdapter(StrSQL, Conn)
        MyDataAdapter.SelectCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_ID", StrStudentID))
        MyDataSet = New DataSet()
        MyDataAdapter.Fill(MyDataSet, "Record")
        MyDataView = MyDataSet.Tables(0).DefaultView
        ' Response.Redirect ends the response, so the row indexing below runs only when at least
        ' one row matched.
        If MyDataView.Count = 0 Then Response.Redirect("ModifyStudentSelectDiff.aspx")

        ' Columns are read by position, not by name (0 ID, 1 first name, 2 last name, 3 address, 4
        ' zip, 5 phone, 6 birth date, 7 guardian, 8 high school entry, 9 grade, 10 to 12 the three
        ' flags, 13 entry date), so the order of STUDENT's columns must stay fixed.
        lblModifyInfo.Text = "Modifying " & MyDataView(0).Item(1).ToString & " " & MyDataView(0).Item(2).ToString & " - " & MyDataView(0).Item(0).ToString & "."
        TxtStudentID.Text = MyDataView(0).Item(0)
        TxtFirstName.Text = MyDataView(0).Item(1)
        TxtLastName.Text = MyDataView(0).Item(2)
        TxtGuardianName.Text = MyDataView(0).Item(7).ToString
        TxtAddress.Text = MyDataView(0).Item(3).ToString
        TxtZipCode.Text = MyDataView(0).Item(4).ToString
        TxtPhoneNumber1.Text = MyDataView(0).Item(5).ToString

        ' The leading blank item in every list means "not set"; BtnUpdate_Click treats a date
        ' whose three parts are all blank as no date.
        ArrlstDay = New ArrayList
        ArrlstDay.Add("")
        ArrlstDay.Add("1")
        ArrlstDay.Add("2")
        ArrlstDay.Add("3")
        ArrlstDay.Add("4")
        ArrlstDay.Add("5")
        ArrlstDay.Add("6")
        ArrlstDay.Add("7")
        ArrlstDay.Add("8")
        ArrlstDay.Add("9")
        ArrlstDay.Add("10")
        ArrlstDay.Add("11")
        ArrlstDay.Add("12")
        ArrlstDay.Add("13")
        ArrlstDay.Add("14")
        ArrlstDay.Add("15")
        ArrlstDay.Add("16")
        ArrlstDay.Add("17")
        ArrlstDay.Add("18")
        ArrlstDay.Add("19")
        ArrlstDay.Add("20")
        ArrlstDay.Add("21")
        ArrlstDay.Add("22")
        ArrlstDay.Add("23")
        ArrlstDay.Add("24")
        ArrlstDay.Add("25")
        ArrlstDay.Add("26")
        ArrlstDay.Add("27")
        ArrlstDay.Add("28")
        ArrlstDay.Add("29")
        ArrlstDay.Add("30")
        ArrlstDay.Add("31")
        ' One day list is shared by all three day dropdowns, so its values ("1" to "31") are what
        ' SelectedValue must match when a stored date is loaded.
        DDL_DOB_Day.DataSource = ArrlstDay
        DDL_Quarinor_EntryDateDay.DataSource = ArrlstDay
        DDL_HS_EntryDateDay.DataSource = ArrlstDay
        ArrlstDay = Nothing

        ' The list variable is reused for the months. Saving stores SelectedIndex rather than the
        ' month name, so "March" is saved as 3 (index 0 is the blank), and loading selects by that
        ' same index.
        ArrlstDay = New ArrayList
        ArrlstDay.Add("")
        ArrlstDay.Add("Janurary")
        ArrlstDay.Add("Feburary")
        ArrlstDay.Add("March")
        ArrlstDay.Add("April")
        ArrlstDay.Add("May")
        ArrlstDay.Add("June")
        ArrlstDay.Add("July")
        ArrlstDay.Add("August")
        ArrlstDay.Add("September")
        ArrlstDay.Add("October")
        ArrlstDay.Add("November")
        ArrlstDay.Add("December")
        DDL_Quarinor_EntryDateMonth.DataSource = ArrlstDay
        DDL_DOB_Month.DataSource = ArrlstDay
        DDL_HS_EntryDateMonth.DataSource = ArrlstDay
        ArrlstDay = Nothing

        ' Birth years run from 1982 to 2020. A stored year outside this list cannot be selected
        ' when the record loads.
        ArrlstYear = New ArrayList
        ArrlstYear.Add("")
        ArrlstYear.Add("1982")
        ArrlstYear.Add("1983")
        ArrlstYear.Add("1984")
        ArrlstYear.Add("1985")
        ArrlstYear.Add("1986")
        ArrlstYear.Add("1987")
        ArrlstYear.Add("1988")
        ArrlstYear.Add("1989")
        ArrlstYear.Add("1990")
        ArrlstYear.Add("1991")
        ArrlstYear.Add("1992")
        ArrlstYear.Add("1993")
        ArrlstYear.Add("1994")
        ArrlstYear.Add("1995")
        ArrlstYear.Add("1996")
        ArrlstYear.Add("1997")
        ArrlstYear.Add("1998")
        ArrlstYear.Add("1999")
        ArrlstYear.Add("2000")
        ArrlstYear.Add("2001")
        ArrlstYear.Add("2002")
        ArrlstYear.Add("2003")
        ArrlstYear.Add("2004")
        ArrlstYear.Add("2005")
        ArrlstYear.Add("2006")
        ArrlstYear.Add("2007")
        ArrlstYear.Add("2008")
        ArrlstYear.Add("2009")
        ArrlstYear.Add("2010")
        ArrlstYear.Add("2011")
        ArrlstYear.Add("2012")
        ArrlstYear.Add("2013")
        ArrlstYear.Add("2014")
        ArrlstYear.Add("2015")
        ArrlstYear.Add("2016")
        ArrlstYear.Add("2017")
        ArrlstYear.Add("2018")
        ArrlstYear.Add("2019")
        ArrlstYear.Add("2020")
        DDL_DOB_Year.DataSource = ArrlstYear
        ArrlstYear = Nothing

        ' Entry years run from 1990 to 2025; this one list serves both the Quarinor and the high
        ' school year dropdowns.
        ArrlstYear = New ArrayList
        ArrlstYear.Add("")
        ArrlstYear.Add("1990")
        ArrlstYear.Add("1991")
        ArrlstYear.Add("1992")
        ArrlstYear.Add("1993")
        ArrlstYear.Add("1994")
        ArrlstYear.Add("1995")
        ArrlstYear.Add("1996")
        ArrlstYear.Add("1997")
        ArrlstYear.Add("1998")
        ArrlstYear.Add("1999")
        ArrlstYear.Add("2000")
        ArrlstYear.Add("2001")
        ArrlstYear.Add("2002")
        ArrlstYear.Add("2003")
        ArrlstYear.Add("2004")
        ArrlstYear.Add("2005")
        ArrlstYear.Add("2006")
        ArrlstYear.Add("2007")
        ArrlstYear.Add("2008")
        ArrlstYear.Add("2009")
        ArrlstYear.Add("2010")
        ArrlstYear.Add("2011")
        ArrlstYear.Add("2012")
        ArrlstYear.Add("2013")
        ArrlstYear.Add("2014")
        ArrlstYear.Add("2015")
        ArrlstYear.Add("2016")
        ArrlstYear.Add("2017")
        ArrlstYear.Add("2018")
        ArrlstYear.Add("2019")
        ArrlstYear.Add("2020")
        ArrlstYear.Add("2021")
        ArrlstYear.Add("2022")
        ArrlstYear.Add("2023")
        ArrlstYear.Add("2024")
        ArrlstYear.Add("2025")
        DDL_Quarinor_EntryDateYear.DataSource = ArrlstYear
        DDL_HS_EntryDateYear.DataSource = ArrlstYear

        ' Grades are "9" to "12" plus the blank; the stored grade in column 9 is selected by value
        ' below.
        ArrlstGrade = New ArrayList
        ArrlstGrade.Add("")
        ArrlstGrade.Add("9")
        ArrlstGrade.Add("10")
        ArrlstGrade.Add("11")
        ArrlstGrade.Add("12")
        DDL_Grade.DataSource = ArrlstGrade

        ' Binds every data-bound control on the page in one call, which creates the list items
        ' that the selections below depend on.
        Page.DataBind()

        ' The three flag columns are converted implicitly to Boolean for the check boxes.
        CheckBoxEnrollWorkProgram.Checked = MyDataView(0).Item(10)
        CheckboxChildren.Checked = MyDataView(0).Item(11)
        CheckboxNursery.Checked = MyDataView(0).Item(12)

        ' In Visual Basic a string compared with Nothing is compared with the empty string, so
        ' this is a non-empty test; a DBNull column gives "" from ToString and is skipped.
        If MyDataView(0).Item(6).ToString <> Nothing Then
            Dim DOBSplit As String()
            ' A stored "3/15/2004" splits into "3", "15" and "2004": index 3 selects March, and
            ' the day and year are matched by value.
            DOBSplit = Split(MyDataView(0).Item(6), "/")
            DDL_DOB_Month.SelectedIndex = DOBSplit(0)
            DDL_DOB_Day.SelectedValue = DOBSplit(1)
            DDL_DOB_Year.SelectedValue = DOBSplit(2)
        End If
        If MyDataView(0).Item(8).ToString <> Nothing Then
            Dim HSEntrySplit As String()
            HSEntrySplit = Split(MyDataView(0).Item(8), "/")
            DDL_HS_EntryDateMonth.SelectedIndex = HSEntrySplit(0)
            DDL_HS_EntryDateDay.SelectedValue = HSEntrySplit(1)
            DDL_HS_EntryDateYear.SelectedValue = HSEntrySplit(2)
        End If
        If MyDataView(0).Item(13).ToString <> Nothing Then
            Dim QuarinorEntrySplit As String()
            QuarinorEntrySplit = Split(MyDataView(0).Item(13), "/")
            DDL_Quarinor_EntryDateMonth.SelectedIndex = QuarinorEntrySplit(0)
            DDL_Quarinor_EntryDateDay.SelectedValue = QuarinorEntrySplit(1)
            DDL_Quarinor_EntryDateYear.SelectedValue = QuarinorEntrySplit(2)
        End If
        If MyDataView(0).Item(9).ToString <> "" Then
            DDL_Grade.SelectedValue = MyDataView(0).Item(9)
        End If

        Conn.Close()
    End Sub

    ''' <summary>
    ''' Leaves for the course page only when the search cookie is present; otherwise the user goes
    ''' back to student selection.
    ''' </summary>
    Private Sub BtnCourseRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCourseRecord.Click
        Dim StrStudentID As String
        Try
            StrStudentID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub
        End Try

        Response.Redirect("ModifyStudentCourses.aspx")
    End Sub

    ''' <summary>
    ''' Same cookie guard as the course button, then goes to the project page.
    ''' </summary>
    Private Sub BtnProjectRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnProjectRecord.Click
        Dim StrStudentID As String
        Try
            StrStudentID = Request.Cookies("Search")("SearchKey")
        Catch ex As Exception
            Response.Redirect("ModifyStudentSelectDiff.aspx")
            Exit Sub
        End Try

        Response.Redirect("ModifyStudentProject.aspx")
    End Sub

    ''' <summary>
    ''' Looks up the ID typed in the box, makes it the current search key and reloads the form from
    ''' it. It has no Handles clause and runs only when called from TxtStudentID_TextChanged.
    ''' </summary>
    Private Sub BtnLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Removes leading and trailing whitespace and deletes every run of two or more spaces
        ' outright: "  123  456 " becomes "123456". A single inner space stays.
        Dim RexMatch As New System.Text.RegularExpressions.Regex("^\s+|\s{2,}|\s+$")
        TxtStudentID.Text = RexMatch.Replace(TxtStudentID.Text, "")
        Dim RexReplaceDash As New System.Text.RegularExpressions.Regex("-")
        TxtStudentID.Text = RexReplaceDash.Replace(TxtStudentID.Text, "")
        Try
            Dim Conn As System.Data.OleDb.OleDbConnection
            Dim MyDataAdapter As System.Data.OleDb.OleDbDataAdapter
            Dim MyDataSet As DataSet
            Dim MyDataView As DataView

            Dim StrConnectionString As String
            Dim StrSQL As String

            StrConnectionString = ConfigurationManager.AppSettings("StudentRecords")
            StrSQL = "SELECT * FROM STUDENT WHERE STU_ID=?"
            Conn = New System.Data.OleDb.OleDbConnection(StrConnectionString)
            MyDataAdapter = New System.Data.OleDb.OleDbDataAdapter(StrSQL, Conn)
            MyDataAdapter.SelectCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_ID", TxtStudentID.Text))
            MyDataSet = New DataSet()
            MyDataAdapter.Fill(MyDataSet, "Record")
            MyDataView = MyDataSet.Tables(0).DefaultView

            ' When no row matches, MyDataView(0) throws and the Catch below shows the error text
            ' instead.
            lblModifyInfo.Text = "Modifying " & MyDataView(0).Item(1) & " " & MyDataView(0).Item(2) & " - " & MyDataView(0).Item(0) & "."
            ' Storing the key in the response cookie makes later requests and pages use the newly
            ' looked-up student.
            Response.Cookies("Search")("SearchKey") = MyDataView(0).Item(0)
            ' Mono does not copy a response cookie into Request.Cookies as ASP.NET does, and the
            ' reload below reads the key from there.
            Request.Cookies.Set(Response.Cookies("Search"))
            ' Reloads every control from the new row, including the date and grade selections.
            BtnStudentRecord_Click(e, e)

        Catch ex As Exception
            lblModifyInfo.Text = "Sorry, there was an error. Perhaps you should do a search first.<br>To perform a search, click on the search on the navigation located at the left."
        End Try
    End Sub

    ''' <summary>
    ''' ASP.NET raises change events before the postback event, so when the ID box was edited this
    ''' lookup and reload run before any button's click handler in the same postback.
    ''' </summary>
    Private Sub TxtStudentID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtStudentID.TextChanged
        BtnLookup_Click(e, e)
    End Sub

    Private Sub BtnSelectDifferentStu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectDifferentStu.Click
        Response.Redirect("ModifyStudentSelectDiff.aspx")
    End Sub

    ''' <summary>
    ''' Validates the form, normalizes the ID and phone number, assembles the dates, then saves with
    ''' a single UPDATE. Each failed check turns its label red, sets lblTitle and leaves before
    ''' anything is written.
    ''' </summary>
    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdate.Click
        If Not Page.IsPostBack Then
            TxtFirstName.Text = Nothing
        End If

        lblStudentID.ForeColor = System.Drawing.Color.Black
        lblFirstName.ForeColor = System.Drawing.Color.Black
        lblLastName.ForeColor = System.Drawing.Color.Black
        ' Trims both ends and collapses inner whitespace runs to one space: "  Jo   Ann " becomes
        ' "Jo Ann".
        Dim RexMatch As New System.Text.RegularExpressions.Regex("^\s+|\s+$|(?<=\s)\s+")

        TxtStudentID.Text = RexMatch.Replace(TxtStudentID.Text, "")
        TxtFirstName.Text = RexMatch.Replace(TxtFirstName.Text, "")
        TxtLastName.Text = RexMatch.Replace(TxtLastName.Text, "")
        TxtGuardianName.Text = RexMatch.Replace(TxtGuardianName.Text, "")
        TxtAddress.Text = RexMatch.Replace(TxtAddress.Text, "")
        TxtZipCode.Text = RexMatch.Replace(TxtZipCode.Text, "")
        TxtPhoneNumber1.Text = RexMatch.Replace(TxtPhoneNumber1.Text, "")
        ' The three required-field checks each overwrite lblTitle, so when several fields are
        ' empty the message names the last one checked (the student ID), while every empty field's
        ' label still turns red.
        If TxtLastName.Text = "" Then
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblLastName.ForeColor = System.Drawing.Color.Red
            lblTitle.Text = "Please fill out the last name."
        End If

        If TxtFirstName.Text = "" Then
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblTitle.Text = "Please fill out the first name."
            lblFirstName.ForeColor = System.Drawing.Color.Red
        End If

        If TxtStudentID.Text = "" Then
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblTitle.Text = "Please fill out the student ID."
            lblStudentID.ForeColor = System.Drawing.Color.Red
        End If
        ' Or evaluates all three tests; the save stops if any required field is empty.
        If TxtLastName.Text = "" Or TxtFirstName.Text = "" Or TxtStudentID.Text = "" Then
            Exit Sub
        End If

        Dim StrConnectionString, StrSQL As String
        Dim RexMatchStudentID, RexMatchPhoneNumber, RexReplaceDash As System.Text.RegularExpressions.Regex
        Dim BooInvalidStudentID, BooMatchPhoneNumber As Boolean

        ' The unanchored pattern requires nine digits in a row somewhere in the ID. Dashes are
        ' removed first, so "123-45-6789" becomes "123456789" and passes, while "12345678" fails.
        RexMatchStudentID = New System.Text.RegularExpressions.Regex("\d{9,9}")
        RexReplaceDash = New System.Text.RegularExpressions.Regex("-")
        TxtStudentID.Text = RexReplaceDash.Replace(TxtStudentID.Text, "")
        TxtPhoneNumber1.Text = RexReplaceDash.Replace(TxtPhoneNumber1.Text, "")
        BooInvalidStudentID = Not RexMatchStudentID.IsMatch(TxtStudentID.Text)
        ' A second test rejects any ID containing a letter or one of the listed punctuation marks,
        ' even when it also holds nine digits.
        RexMatchStudentID = New System.Text.RegularExpressions.Regex("[a-zA-Z/*-+_=[\\{\}\|;:'""""/?.>,<)(*&^%$#@!~`\]]")
        BooInvalidStudentID = BooInvalidStudentID Or RexMatchStudentID.IsMatch(TxtStudentID.Text)

        If BooInvalidStudentID = True Then
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblStudentID.ForeColor = System.Drawing.Color.Red
            lblTitle.Text = "Invaild Student ID. Please try again."
            Exit Sub
        Else
            ' After dashes are removed the phone number must be exactly seven digits; "555-1234"
            ' becomes "5551234", passes, and the dash is put back after the third digit, so it is
            ' saved as "555-1234".
            RexMatchPhoneNumber = New System.Text.RegularExpressions.Regex("^\d{7,7}$")
            BooMatchPhoneNumber = RexMatchPhoneNumber.IsMatch(TxtPhoneNumber1.Text)

            If BooMatchPhoneNumber = False Then
                lblTitle.ForeColor = System.Drawing.Color.Red
                lblTitle.Text = "Invaild phone number. Please input a 7 digit number."
                lblPhoneNumber.ForeColor = System.Drawing.Color.Red
                Exit Sub
            Else
                TxtPhoneNumber1.Text = TxtPhoneNumber1.Text.Insert(3, "-")
            End If
        End If

        Dim DOB, StrEntryQuarinor, StrEntryHS As String
        ' Each date is accepted when all three parts are blank (it stays Nothing) or all three are
        ' chosen. Any mix stops the save with a red label. The month is stored by index, giving
        ' for example "3/15/2004".
        If DDL_DOB_Day.SelectedValue = "" And DDL_DOB_Month.SelectedValue = "" And DDL_DOB_Year.SelectedValue = "" Then
        ElseIf DDL_DOB_Day.SelectedValue <> "" And DDL_DOB_Month.SelectedValue <> "" And DDL_DOB_Year.SelectedValue <> "" Then
            lblDOB.ForeColor = System.Drawing.Color.Black
            DOB = DDL_DOB_Month.SelectedIndex & "/" & DDL_DOB_Day.SelectedValue & "/" & DDL_DOB_Year.SelectedValue
        Else
            lblTitle.Text = "Invaild date of birth. Please try again."
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblDOB.ForeColor = System.Drawing.Color.Red
            Exit Sub
        End If

        If DDL_Quarinor_EntryDateDay.SelectedValue = "" And DDL_Quarinor_EntryDateMonth.SelectedValue = "" And DDL_Quarinor_EntryDateYear.SelectedValue = "" Then
        ElseIf DDL_Quarinor_EntryDateDay.SelectedValue <> "" And DDL_Quarinor_EntryDateMonth.SelectedValue <> "" And DDL_Quarinor_EntryDateYear.SelectedValue <> "" Then
            lblQuarinorEntryDate.ForeColor = System.Drawing.Color.Black
            StrEntryQuarinor = DDL_Quarinor_EntryDateMonth.SelectedIndex & "/" & DDL_Quarinor_EntryDateDay.SelectedValue & "/" & DDL_Quarinor_EntryDateYear.SelectedValue
        Else
            lblTitle.Text = "Invaild date of Quarinor entry date. Please try again."
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblQuarinorEntryDate.ForeColor = System.Drawing.Color.Red
            Exit Sub
        End If

        If DDL_HS_EntryDateDay.SelectedValue = "" And DDL_HS_EntryDateMonth.SelectedValue = "" And DDL_HS_EntryDateYear.SelectedValue = "" Then
        ElseIf DDL_HS_EntryDateDay.SelectedValue <> "" And DDL_HS_EntryDateMonth.SelectedValue <> "" And DDL_HS_EntryDateYear.SelectedValue <> "" Then
            lblHighSchoolEntryDate.ForeColor = System.Drawing.Color.Black
            StrEntryHS = DDL_HS_EntryDateMonth.SelectedIndex & "/" & DDL_HS_EntryDateDay.SelectedValue & "/" & DDL_HS_EntryDateYear.SelectedValue
        Else
            lblTitle.Text = "Invaild high school entry date. Please try again."
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblHighSchoolEntryDate.ForeColor = System.Drawing.Color.Red
            Exit Sub
        End If

        StrConnectionString = ConfigurationManager.AppSettings("StudentRecords")

        StrSQL = "UPDATE STUDENT SET " _
                & "STU_FNAME=?, " _
                & "STU_LNAME=?, " _
                & "STU_ADDRESS=?, " _
                & "STU_ZIP_CODE=?, " _
                & "STU_PHONE=?, " _
                & "STU_DOB=?, " _
                & "STU_GUARDIAN_NAME=?, " _
                & "STU_HIGH_SCHOOL_ENTRY=?, " _
                & "STU_CLASS=?, " _
                & "STU_WORK_PROGRAM=?, " _
                & "STU_CHILD=?, " _
                & "STU_NURSERY=?, " _
                & "STU_ENTRY_DATE=? " _
                & "WHERE STU_ID=?"

        ' OLE DB fills "?" placeholders by position and ignores parameter names, so the
        ' Parameters.Add calls below must stay in the same order as the columns in the SQL text.
        Dim StuDBCmd As New System.Data.OleDb.OleDbCommand(StrSQL, New System.Data.OleDb.OleDbConnection(StrConnectionString))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_FNAME", TxtFirstName.Text))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_LNAME", TxtLastName.Text))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_ADDRESS", TxtAddress.Text))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_ZIP_CODE", TxtZipCode.Text))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_PHONE", TxtPhoneNumber1.Text))
        ' Appending "" turns an unset (Nothing) date into an empty string, so a date left blank in
        ' the form is written as "".
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_DOB", DOB & ""))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_GUARDIAN_NAME", TxtGuardianName.Text))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_HIGH_SCHOOL_ENTRY", StrEntryHS & ""))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_CLASS", DDL_Grade.SelectedValue))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_WORK_PROGRAM", CheckBoxEnrollWorkProgram.Checked))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_CHILD", CheckboxChildren.Checked))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_NURSERY", CheckboxNursery.Checked))
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_ENTRY_DATE", StrEntryQuarinor & ""))
        ' The row is chosen by the ID as it stands in the text box after cleanup, not by the
        ' cookie value.
        StuDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_ID", TxtStudentID.Text))
        StuDBCmd.Connection.Open()
        ' A failed update closes the connection and shows a generic message; the form keeps the
        ' user's input so it can be resubmitted.
        Try
            StuDBCmd.ExecuteNonQuery()
        Catch ex As Exception
            StuDBCmd.Connection.Close()
            lblTitle.ForeColor = System.Drawing.Color.Red
            lblTitle.Text = "Sorry! An error occurred..."
            Exit Sub
        End Try
        StuDBCmd.Connection.Close()

    End Sub
    ''' <summary>
    ''' Deletes the STUDENT row whose ID matches the text box, with no confirmation step in this
    ''' handler, and reports the ID that was deleted.
    ''' </summary>
    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        Dim DelDBCmd As New System.Data.OleDb.OleDbCommand("DELETE FROM STUDENT WHERE STU_ID=?", New System.Data.OleDb.OleDbConnection(ConfigurationManager.AppSettings("StudentRecords")))
        DelDBCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@STU_ID", TxtStudentID.Text))
        DelDBCmd.Connection.Open()
        DelDBCmd.ExecuteNonQuery()
        DelDBCmd.Connection.Close()
        lblDelete.Text = "Student " & TxtStudentID.Text & " has been deleted."
    End Sub
End Class
