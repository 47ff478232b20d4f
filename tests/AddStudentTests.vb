''' <summary>
''' Drives AddStudent.aspx through a logged-in Browser and checks the STUDENT row it saves, its
''' errors for bad or duplicate input, Clear, and the hand-off to AddStudentClass through the
''' StudentTemp cookie. The constructor, run before each test, deletes both test IDs and loads the
''' empty form, so the first post goes back to AddStudent.aspx. Full is a complete valid form; tests
''' append changes, and because Post applies them in order onto one dictionary, a later entry
''' replaces Full's value for that field. Saved reads the stored row back as pipe-joined text, or
''' Nothing when no row exists.
''' </summary>
Public Class AddStudentTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test logs in with its own cookies.
    ''' </summary>
    Private ReadOnly b As Browser = Browser.LoggedIn()

    Private Shared ReadOnly Full As String() = {"TxtStudentID=920-00-0001", "TxtFirstName=Ann", "TxtLastName=Lee", "TxtAddress=1 Main St",
        "TxtZipCode=78701", "TxtPhoneNumber1=555-1234", "TxtGuardianName=May Lee", "DDL_DOB_Month=March", "DDL_DOB_Day=14",
        "DDL_DOB_Year=2005", "DDL_HS_EntryDateMonth=August", "DDL_HS_EntryDateDay=20", "DDL_HS_EntryDateYear=2019",
        "DDL_Quarinor_EntryDateMonth=June", "DDL_Quarinor_EntryDateDay=5", "DDL_Quarinor_EntryDateYear=2021", "DDL_Grade=10",
        "CheckBoxEnrollWorkProgram=on", "CheckboxChildren=on"}

    Public Sub New()
        Db.Students("DELETE FROM STUDENT WHERE STU_ID IN (920000001, 920000002)")
        b.Get("EvtaTro/AddStudent.aspx")
    End Sub

    Private Function Saved(ByVal id As Long) As String
        Return Db.Students("SELECT * FROM STUDENT WHERE STU_ID=@p0", id).SingleOrDefault()
    End Function

    <Fact>
    Public Sub SavedStudentGoesToAddClassesWithItsCookie()
        b.Post(Full.Append("BtnSubmit=Save").ToArray())
        Assert.Equal("/EvtaTro/AddStudentClass.aspx", b.Url.AbsolutePath)
        ' The cookie holds the ID with its dashes removed: TxtStudentID 920-00-0001 becomes
        ' 920000001.
        Assert.Equal("ID=920000001&Name=Ann Lee", b.Cookie("StudentTemp"))
        Assert.Equal("920000001|Ann|Lee|1 Main St|78701|555-1234|3/14/2005|May Lee|8/20/2019|10|1|1|0|6/5/2021|1|0", Saved(920000001))

        b.Get("EvtaTro/AddStudent.aspx")
        b.Post("TxtStudentID=920000002", "TxtFirstName=Bo", "TxtLastName=Ray", "TxtPhoneNumber1=5559876", "BtnSubmit=Save")
        ' A 7-digit phone typed without a dash is stored as 555-9876, and fields not posted come
        ' back as empty columns.
        Assert.Equal("920000002|Bo|Ray|||555-9876|||||0|0|0||1|0", Saved(920000002))
    End Sub

    <Theory>
    <InlineData("TxtLastName=", "Please fill out the last name.", "lblLastName")>
    <InlineData("TxtFirstName=", "Please fill out the first name.", "lblFirstName")>
    <InlineData("TxtStudentID=", "Please fill out the student ID.", "lblStudentID")>
    <InlineData("TxtStudentID=92000000a", "Invaild Student ID. Please try again.", "lblStudentID")>
    <InlineData("TxtPhoneNumber1=555-12", "Invaild phone number. Please input a 7 digit number.", "lblPhoneNumber")>
    <InlineData("DDL_DOB_Day=", "Invaild date of birth. Please try again.", "lblDOB")>
    <InlineData("DDL_HS_EntryDateYear=", "Invaild high school entry date. Please try again.", "lblHighSchoolEntryDate")>
    <InlineData("DDL_Quarinor_EntryDateMonth=", "Invaild date of Quarinor entry date. Please try again.", "lblQuarinorEntryDate")>
    Public Sub BadEntryIsRefusedAndNothingSaved(ByVal change As String, ByVal message As String, ByVal label As String)
        b.Post(Full.Append(change).Append("BtnSubmit=Save").ToArray())
        Assert.Equal("/EvtaTro/AddStudent.aspx", b.Url.AbsolutePath)
        Assert.Equal(message, b.Text("lblTitle"))
        ' The failing field's own label is turned red, found through its id in the rendered tag.
        Assert.Contains("color:Red", b.Tag(label))
        Assert.Null(Saved(920000001))
    End Sub

    <Fact>
    Public Sub StudentIdAlreadySavedIsRefused()
        Db.Student(920000001, "Old", "Record")
        b.Post(Full.Append("BtnSubmit=Save").ToArray())
        Assert.Equal("Student ID already exist! Please double check the number.", b.Text("lblTitle"))
        Assert.StartsWith("920000001|Old|Record|", Saved(920000001))
        ' After the refused insert the site must hold no handle open on StudentRecords.db, counted
        ' through /proc.
        Assert.Equal(0, Db.OpenHandles("StudentRecords"))
    End Sub

    <Fact>
    Public Sub OtherSaveFailureShowsItsOwnError()
        ' Twenty digits exceed what a 64-bit integer holds; the page reports this save failure
        ' with its generic prefix, not the duplicate-ID message.
        b.Post(Full.Append("TxtStudentID=92000000100000000000").Append("BtnSubmit=Save").ToArray())
        Assert.StartsWith("Sorry! An error occurred: ", b.Text("lblTitle"))
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheForm()
        b.Post(Full.Append("BtnClear=Clear").ToArray())
        Dim form = b.Fields()
        For Each field In Full
            ' A field absent from the rendered form counts as empty; since Fields sends a
            ' drop-down's first option when none is selected, each list's first option must carry
            ' an empty value.
            Assert.Equal("", form.GetValueOrDefault(field.Split("="c)(0), ""))
        Next
    End Sub

    <Fact>
    Public Sub ClassesAddedForTheNewStudentAreSavedAndFoundByTheGroupSearch()
        ' Deleting before inserting lets the test run again without a duplicate course key.
        Db.Students("DELETE FROM COURSES WHERE CRS_ID IN (5001, 5002); INSERT INTO COURSES VALUES (5001, 'T5 Chemistry'), (5002, 'T5 Drama')")
        b.Post(Full.Append("BtnSubmit=Save").ToArray())
        Assert.Equal("Ann Lee - 920000001", b.Text("lblStudent"))
        Assert.Contains("5001 - T5 Chemistry", b.Options("DDLCourses"))
        b.Post("DDLCourses=5001 - T5 Chemistry", "TxtCRSDate=5/1/2021", "CheckBoxPassed=on", "BtnAddCLS=Add")
        ' The bare field name drops CheckBoxPassed as a browser does for an unticked box, so this
        ' class is stored with PASS 0 and shown as False.
        b.Post("DDLCourses=5002 - T5 Drama", "TxtCRSDate=6/1/2021", "CheckBoxPassed", "BtnAddCLS=Add")
        Assert.Equal({"920000001|5001|5/1/2021|1", "920000001|5002|6/1/2021|0"}, Db.Students("SELECT * FROM CLASS WHERE STU_ID_CLS=920000001 ORDER BY CRS_ID"))
        Assert.Contains("<td>5001</td><td>T5 Chemistry</td><td>5/1/2021</td><td>True</td>", b.Page)
        Assert.Contains("<td>5002</td><td>T5 Drama</td><td>6/1/2021</td><td>False</td>", b.Page)

        b.OpenGroupSearch("All")
        b.Pick("Courses Passed>T5 Chemistry")
        b.Post("BtnGoogleIt=Search")
        ' Only 920000001 has a passed class for course 5001, so the search finds exactly one
        ' student.
        Assert.Equal("The search found 1 result(s).", b.Text("lblResult"))
        Assert.Contains("<td>920000001</td>", b.Page)
    End Sub
End Class
