''' <summary>
''' Exercises the group search, from SelectSearch through Queries to QueriesResult, against four
''' seeded students and two courses. The constructor runs before each test, and its order matters:
''' Db.Student deletes each ID's CLASS rows, so the classes are inserted only after the students.
''' Tests pick "category&gt;item" pairs, which collect as criteria in RightListBox, then press
''' Search. Other students in the database can also match, so result checks look only at IDs
''' starting with 91.
''' </summary>
Public Class GroupSearchTests
    Private ReadOnly b As Browser = Browser.LoggedIn()

    Public Sub New()
        Db.Students("DELETE FROM COURSES WHERE CRS_ID IN (4001, 4002); INSERT INTO COURSES VALUES (4001, 'T4 Biology'), (4002, 'T4 Algebra')")
        Db.Student(910000001, "Ann", "Alpha", grade:="10", flag:="STU_CHILD")
        Db.Student(910000002, "Bob", "Beta", grade:="9", flag:="STU_NURSERY")
        Db.Student(910000003, "Gus", "Gamma", grade:="10", active:=False, flag:="STU_SPECIAL_ED")
        Db.Student(910000004, "Di", "Delta", grade:="11", flag:="STU_WORK_PROGRAM")
        ' 910000001 passed 4001 and failed 4002, 910000002 passed 4002, inactive 910000003 passed
        ' 4001, and 910000004 has no classes.
        Db.Students("INSERT INTO CLASS VALUES (910000001, 4001, '1/1/2020', 1), (910000001, 4002, '1/1/2020', 0), " &
                    "(910000002, 4002, '1/1/2020', 1), (910000003, 4001, '1/1/2020', 1)")
    End Sub

    <Fact>
    Public Sub PickingCategoriesAndItemsBuildsTheCriteriaList()
        b.OpenGroupSearch("All")
        b.Pick("Courses Passed>T4 Biology")
        Dim courses = b.Options("MidListBox")
        ' Course names must be listed in ordinal order.
        Assert.Equal(courses.OrderBy(Function(c) c, StringComparer.Ordinal), courses)
        Assert.Contains("T4 Algebra", courses)
        b.Pick("Courses Needed>T4 Algebra")
        b.Pick("Academic Documents")
        Assert.Equal({"Special Education", "Enrolled in work program", "Have children", "School Nursery"}, b.Options("MidListBox"))
        b.Pick("TAKS>TAKS 9 Passed")
        Assert.Equal(6, b.Options("MidListBox").Count)
        b.Pick("Grade Level")
        Assert.Equal(4, b.Options("MidListBox").Count)
        ' Picking only a category adds nothing; each picked item becomes one criterion, with
        ' courses shown as "Passed X" or "Need X".
        Assert.Equal({"Passed T4 Biology", "Need T4 Algebra", "TAKS 9 Passed"}, b.Options("RightListBox"))

        ' Selecting a criterion in RightListBox posts back and removes it.
        b.Post("__EVENTTARGET=RightListBox", "RightListBox=Need T4 Algebra")
        Assert.Equal({"Passed T4 Biology", "TAKS 9 Passed"}, b.Options("RightListBox"))
        b.Post("BtnClear=Clear")
        Assert.Empty(b.Options("RightListBox"))
        Assert.Empty(b.Options("MidListBox"))
    End Sub

    <Theory>
    <InlineData("You can only choose TAKS selection<br>or grade level, but not both.", "TAKS>TAKS 10 Passed", "Grade Level>Show 9th grade level")>
    <InlineData("Please select a group to search.")>
    Public Sub SearchIsRefusedForTaksWithGradeOrNothingChosen(ByVal message As String, ByVal ParamArray choices() As String)
        b.OpenGroupSearch("All")
        For Each choice In choices
            b.Pick(choice)
        Next
        b.Post("BtnGoogleIt=Search")
        Assert.Equal("/EvtaTro/Queries.aspx", b.Url.AbsolutePath)
        ' The message holds a raw <br>, so it is matched in the markup; Text would stop at the
        ' first "<".
        Assert.Contains(">" & message & "</span>", b.Page)
        Assert.Contains("color:Red", b.Tag("lblTitle"))
    End Sub

    <Theory>
    <InlineData("All", "910000001", "Academic Documents>Have children")>
    <InlineData("All", "910000002", "Academic Documents>School Nursery")>
    <InlineData("All", "910000003", "Academic Documents>Special Education")>
    <InlineData("All", "910000004", "Academic Documents>Enrolled in work program")>
    <InlineData("Active", "910000001", "Grade Level>Show 10th grade level")>
    <InlineData("Inactive", "910000003", "Grade Level>Show 10th grade level")>
    <InlineData("All", "910000001 910000003", "Courses Passed>T4 Biology")>
    <InlineData("Active", "910000001", "Courses Passed>T4 Biology")>
    <InlineData("All", "910000001", "Courses Needed>T4 Algebra")>
    <InlineData("All", "910000003", "Courses Passed>T4 Biology", "Academic Documents>Special Education")>
    <InlineData("Inactive", "", "Courses Passed>T4 Algebra")>
    <InlineData("All", "910000001 910000002 910000003", "Courses Passed>T4 Biology", "Courses Passed>T4 Algebra")>
    <InlineData("Inactive", "910000003", "Grade Level>Show 9th grade level", "Grade Level>Show 10th grade level")>
    Public Sub SearchFindsTheStudentsThatMatch(ByVal status As String, ByVal expected As String, ByVal ParamArray choices() As String)
        b.OpenGroupSearch(status)
        For Each choice In choices
            b.Pick(choice)
        Next
        b.Post("BtnGoogleIt=Search")
        Assert.Equal("/EvtaTro/QueriesResult.aspx", b.Url.AbsolutePath)
        Dim found = Regex.Matches(b.Page, "Details</a>\s*</td><td>(\d+)</td>").Select(Function(m) m.Groups(1).Value).ToList()
        ' Sorting keeps the comparison independent of the order of result rows.
        Assert.Equal(expected, String.Join(" ", found.Where(Function(id) id.StartsWith("91")).OrderBy(Function(id) id)))
        ' The result count covers every row found, not just the seeded IDs.
        If found.Count = 0 Then
            Assert.Equal("Sorry, the search found no result, please try again.", b.Text("lblResult"))
        Else
            Assert.Equal("The search found " & found.Count & " result(s).", b.Text("lblResult"))
            Assert.Matches("<tr[^>]*>\s*<td>&nbsp;</td><td>Student ID</td><td>First Name</td><td>Last Name</td><td>Address</td><td>Grade</td>\s*</tr>", b.Page)
        End If
    End Sub

    <Theory>
    <InlineData("EvtaTro/Queries.aspx")>
    <InlineData("EvtaTro/QueriesResult.aspx")>
    Public Sub SearchPagesWithoutAChosenGroupSendToTheSearchChoice(ByVal page As String)
        b.Get(page)
        ' Without a chosen group, both pages redirect back to the search choice.
        Assert.Equal("/EvtaTro/SelectSearch.aspx", b.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ResultLinkOpensTheStudentsRecord()
        b.OpenGroupSearch("All")
        b.Pick("Courses Passed>T4 Biology")
        b.Post("BtnGoogleIt=Search")
        ' Takes the postback target of the Details link in 910000003's row, so posting it as
        ' __EVENTTARGET acts as a click.
        Dim link = Regex.Match(b.Page, "__doPostBack\(&#39;([^&]+)&#39;,&#39;&#39;\)"">Details</a>\s*</td><td>910000003<").Groups(1).Value
        b.Post("__EVENTTARGET=" & link)
        Assert.Equal("/EvtaTro/ModifyStudentInfo.aspx", b.Url.AbsolutePath)
        ' The record page is reached with the ID passed in the Search cookie.
        Assert.Equal("SearchKey=910000003", b.Cookie("Search"))
        Assert.Equal("Modifying Gus Gamma - 910000003.", b.Text("lblModifyInfo"))
    End Sub
End Class
