''' <summary>
''' Covers selecting, viewing, updating and deleting student records on the modify pages, against
''' rows seeded directly in the STUDENT table. xUnit builds a new instance for each test. The
''' constructor therefore gives every test a fresh logged-in Browser and reseeds three students in
''' the 93000000x range. Open chooses a student on ModifyStudentSelectDiff.aspx with one of its
''' record buttons, and later posts act on whichever page that choice redirected to. The chosen
''' student travels in the Search cookie as SearchKey=&lt;id&gt;, so the tests check that cookie
''' whenever the chosen student changes.
''' </summary>
Public Class ModifyStudentTests
    Private ReadOnly b As Browser = Browser.LoggedIn()

    Public Sub New()
        Db.Student(930000001, "Cal", "Zeta", dob:="7/4/2006", grade:="11", flag:="STU_CHILD")
        Db.Student(930000002, "Dee", "Eta", active:=False)
        Db.Student(930000003, "Eve", "Aardvark")
        ' Removes any 930000004 row left by an earlier run, so RecordWithEmptyColumnsOpens can
        ' insert it again with only its name columns set.
        Db.Students("DELETE FROM STUDENT WHERE STU_ID=930000004")
    End Sub

    Private Sub Open(ByVal id As String, Optional ByVal button As String = "BtnStudentRecord=Student Record")
        b.Get("EvtaTro/ModifyStudentSelectDiff.aspx")
        ' Posts the ID and the button together in one submit, the same as typing the ID and
        ' clicking the button.
        b.Post("txtStudentID=" & id, button)
    End Sub

    <Fact>
    Public Sub TypedOrPickedStudentOpensTheRecordPage()
        Open("930-00-0001")
        Assert.Equal("/EvtaTro/ModifyStudentInfo.aspx", b.Url.AbsolutePath)
        ' The dashed ID 930-00-0001 is accepted and stored in the cookie without dashes as
        ' 930000001.
        Assert.Equal("SearchKey=930000001", b.Cookie("Search"))

        Open("930-00-0009")
        Assert.Equal("There was an error in the option 1: Student ID not found!", b.Text("lblInfo"))

        ' After the failed lookup the browser is still on the select page, so the student can be
        ' picked from the drop-down instead, here with the Project Record button.
        b.Post("DDLStudents=Eta, Dee - 930000002", "BtnProjectRecord=Project Record")
        Assert.Equal("/EvtaTro/ModifyStudentProject.aspx", b.Url.AbsolutePath)
        Assert.Equal("SearchKey=930000002", b.Cookie("Search"))
    End Sub

    <Fact>
    Public Sub ActiveOrInactiveTickListsOnlyThoseStudentsByLastName()
        b.Get("EvtaTro/ModifyStudentSelectDiff.aspx")
        b.Post("__EVENTTARGET=CheckBoxInactive", "CheckBoxInactive=on")
        Assert.Contains("Eta, Dee - 930000002", b.Options("DDLStudents"))
        b.Post("__EVENTTARGET=CheckBoxActive", "CheckBoxActive=on")
        Dim mine = b.Options("DDLStudents").Where(Function(s) s.Contains(" - 93000000")).ToList()
        ' Ticking Active drops inactive Dee Eta (930000002) and sorts by last name, so Aardvark
        ' comes before Zeta even though its ID is higher.
        Assert.Equal({"Aardvark, Eve - 930000003", "Zeta, Cal - 930000001"}, mine)
        ' The two boxes exclude each other: ticking Active clears Inactive.
        Assert.DoesNotContain("checked", b.Tag("CheckBoxInactive"))
        ' The first option is left out, and every remaining last name must already be in ordinal
        ' order.
        Dim all = b.Options("DDLStudents").Skip(1).Select(Function(s) s.Split(","c)(0)).ToList()
        Assert.Equal(all.OrderBy(Function(s) s, StringComparer.Ordinal), all)
    End Sub

    <Fact>
    Public Sub RecordShowsTheStudentAndUpdateSavesChanges()
        Open("930000001")
        Assert.Equal("Modifying Cal Zeta - 930000001.", b.Text("lblModifyInfo"))
        Dim form = b.Fields()
        Assert.Equal("Cal", form("TxtFirstName"))
        ' The seeded birth date 7/4/2006 is split into month July and year 2006. A ticked box
        ' shows as "on", and an unticked one is missing from Fields.
        Assert.Equal("July", form("DDL_DOB_Month"))
        Assert.Equal("2006", form("DDL_DOB_Year"))
        Assert.Equal("11", form("DDL_Grade"))
        Assert.Equal("on", form("CheckboxChildren"))
        Assert.False(form.ContainsKey("CheckboxNursery"))

        b.Post("TxtFirstName=Carl", "TxtAddress=9 Elm", "TxtPhoneNumber1=555-4321", "DDL_DOB_Day=5", "DDL_Grade=12",
               "CheckboxChildren", "CheckboxNursery=on", "BtnUpdate=Update")
        ' The whole row is compared as one pipe-joined string: changing only the day to 5 turns
        ' 7/4/2006 into 7/5/2006, and the grade becomes 12.
        Assert.Equal("930000001|Carl|Zeta|9 Elm||555-4321|7/5/2006|||12|0|0|1||1|0", Db.Students("SELECT * FROM STUDENT WHERE STU_ID=930000001").Single())
    End Sub

    <Theory>
    <InlineData("TxtFirstName=", "Please fill out the first name.")>
    <InlineData("TxtPhoneNumber1=12345", "Invaild phone number. Please input a 7 digit number.")>
    Public Sub UpdateWithBadEntrySavesNothing(ByVal change As String, ByVal message As String)
        Open("930000001")
        b.Post("TxtLastName=Changed", change, "BtnUpdate=Update")
        Assert.Equal(message, b.Text("lblTitle"))
        ' The valid last-name change posted together with the bad field is not saved either: the
        ' row keeps Zeta.
        Assert.Equal("Zeta", Db.Students("SELECT STU_LNAME FROM STUDENT WHERE STU_ID=930000001").Single())
    End Sub

    <Fact>
    Public Sub RecordWithEmptyColumnsOpens()
        Db.Students("INSERT INTO STUDENT (STU_ID, STU_FNAME, STU_LNAME) VALUES (930000004, 'Fay', 'Null')")
        Open("930000004")
        Assert.Equal("Modifying Fay Null - 930000004.", b.Text("lblModifyInfo"))
        ' Columns left empty in the database show as empty text boxes instead of stopping the page
        ' from opening.
        Assert.Equal("", b.Fields()("TxtGuardianName"))
    End Sub

    <Fact>
    Public Sub TypingAnotherIdLoadsThatStudent()
        Open("930000001")
        ' Posting back the edited ID box on the record page loads that student in place and moves
        ' the Search cookie to the new ID.
        b.Post("__EVENTTARGET=TxtStudentID", "TxtStudentID=930-00-0003")
        Assert.Equal("Eve", b.Fields()("TxtFirstName"))
        Assert.Equal("Modifying Eve Aardvark - 930000003.", b.Text("lblModifyInfo"))
        Assert.Equal("SearchKey=930000003", b.Cookie("Search"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheStudent()
        Open("930000002")
        b.Post("BtnDelete=Delete")
        Assert.Equal("Student 930000002 has been deleted.", b.Text("lblDelete"))
        Assert.Empty(Db.Students("SELECT * FROM STUDENT WHERE STU_ID=930000002"))
        ' Only the chosen row goes; the other seeded student remains.
        Assert.Single(Db.Students("SELECT * FROM STUDENT WHERE STU_ID=930000001"))
    End Sub

    <Theory>
    <InlineData("ModifyStudentInfo.aspx")>
    <InlineData("ModifyStudentProject.aspx")>
    Public Sub RecordPagesWithoutAChosenStudentSendToSelect(ByVal page As String)
        ' The constructor chooses no student, so a direct visit has no Search cookie to work from
        ' and is redirected.
        b.Get("EvtaTro/" & page)
        Assert.Equal("/EvtaTro/ModifyStudentSelectDiff.aspx", b.Url.AbsolutePath)
    End Sub

    <Theory>
    <InlineData("BtnStudentRecord=Student Record", "/EvtaTro/ModifyStudentInfo.aspx")>
    <InlineData("BtnProjectRecord=Project Record", "/EvtaTro/ModifyStudentProject.aspx")>
    <InlineData("BtnSelectDifferentStu=Select a Different Student", "/EvtaTro/ModifyStudentSelectDiff.aspx")>
    Public Sub CoursesPageNamesTheStudentAndItsButtonsOpenTheOtherPages(ByVal button As String, ByVal page As String)
        Open("930000001", "BtnCourseRecord=Course Record")
        Assert.Equal("/EvtaTro/ModifyStudentCourses.aspx", b.Url.AbsolutePath)
        Assert.Equal("Modifying Cal Zeta - 930000001.", b.Text("lblModifyInfo"))
        b.Post(button)
        Assert.Equal(page, b.Url.AbsolutePath)
    End Sub
End Class
