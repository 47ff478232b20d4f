''' <summary>
''' Drives the logged-in frame set and its menus through the Browser helper and checks where each
''' click or button lands. Navigation links are posted back by naming them in __EVENTTARGET. The
''' server answers with a script that loads a page into the third frame, and some clicks also write
''' a Track cookie. Buttons on the main, search-choice, report and add/modify pages are checked by
''' the URL the browser ends on after the post. Every test opens its own Browser.LoggedIn() session,
''' so nothing carries over between tests.
''' </summary>
Public Class MenuTests
    <Fact>
    Public Sub FrameHoldsBannerMenuAndMainPageInOrder()
        Dim b = Browser.LoggedIn()
        ' Captures each frame's src value in document order, so the assertion below also pins the
        ' frame order: banner first, menu second, content third.
        Dim frames = Regex.Matches(b.Page, "<frame [^>]*src=""([^""]+)""").Select(Function(m) m.Groups(1).Value)
        Assert.Equal({"TopBar.aspx", "Navigation.aspx", "MainPage.aspx"}, frames)
        ' The banner frame's page is fetched on its own and must contain its title text.
        Assert.Contains("ValraTia", b.Get("EvtaTro/TopBar.aspx"))
    End Sub

    ' Each menu path: the links clicked in order, the page the content frame then loads, and the
    ' Track cookie the last click sets ("" where it sets none).
    <Theory>
    <InlineData("MainLink", "MainPage.aspx", "")>
    <InlineData("SearchLink GrpSrchLink ActiveGrpSrchLink", "Queries.aspx", "Actvie_Inactive=Active Students")>
    <InlineData("SearchLink SpcfcSrchLink AllSpcSrchLink", "ModifyStudentSelectDiff.aspx", "Actvie_Inactive=All Students")>
    <InlineData("ReportLink RptBirthday", "Birthday.aspx", "")>
    <InlineData("AddModifyLink AddModifyStudent", "AddModifyStudent.aspx", "")>
    <InlineData("AddModifyLink AddModifyProject", "ModifyStudentProject.aspx", "")>
    <InlineData("LOGOUT", "../login.aspx", "")>
    Public Sub MenuLinkLoadsItsPageIntoTheContentFrame(ByVal clicks As String, ByVal target As String, ByVal track As String)
        Dim b = Browser.LoggedIn()
        b.Get("EvtaTro/Navigation.aspx")
        ' Sub-menu links such as GrpSrchLink are absent until their parent is clicked, so each
        ' path has to open its menus step by step.
        Assert.DoesNotContain("id=""GrpSrchLink""", b.Page)
        For Each link In clicks.Split(" "c)
            ' Each link in the path must appear on the page returned by the previous click before
            ' it can be posted.
            Assert.Contains("id=""" & link & """", b.Page)
            b.Post("__EVENTTARGET=" & link)
        Next
        ' frames[2] is the third frame, MainPage.aspx in the frame order checked above, so the
        ' menu never navigates itself but redirects the content frame.
        Assert.Contains("window.parent.frames[2].location='" & target & "';", b.Page)
        Assert.Equal(track, b.Cookie("Track"))
    End Sub

    <Theory>
    <InlineData("BtnSearch=Search", "/EvtaTro/SelectSearch.aspx")>
    <InlineData("BtnReport=Report", "/EvtaTro/Report.aspx")>
    <InlineData("BtnAddNewStudent=Add New Student", "/EvtaTro/AddStudent.aspx")>
    Public Sub MainPageButtonsOpenTheirPages(ByVal button As String, ByVal page As String)
        Dim b = Browser.LoggedIn()
        b.Get("EvtaTro/MainPage.aspx")
        b.Post(button)
        Assert.Equal(page, b.Url.AbsolutePath)
    End Sub

    <Theory>
    <InlineData("BtnSpecificSearch=Individual", "IndividualSearch", "LinkAllStudents", "All Students", "/EvtaTro/ModifyStudentSelectDiff.aspx")>
    <InlineData("BtnGroupSearch=Group", "GroupSearch", "LinkInactiveStudents", "Inactive Students", "/EvtaTro/Queries.aspx")>
    Public Sub SearchChoiceSetsTrackCookieAndOpensTheSearch(ByVal type As String, ByVal typeCookie As String, ByVal link As String, ByVal status As String, ByVal page As String)
        Dim b = Browser.LoggedIn()
        b.Get("EvtaTro/SelectSearch.aspx")
        ' The Active/Inactive/All links appear only after a search type is chosen.
        Assert.DoesNotContain(link, b.Page)
        b.Post(type)
        Assert.Contains(link, b.Page)
        ' Choosing a type sets Track to TypeOneSearch=<type>, and following the link then replaces
        ' it with Actvie_Inactive=<status>, spelled as the page writes it.
        Assert.Equal("TypeOneSearch=" & typeCookie, b.Cookie("Track"))
        b.Post("__EVENTTARGET=" & link)
        Assert.Equal(page, b.Url.AbsolutePath)
        Assert.Equal("Actvie_Inactive=" & status, b.Cookie("Track"))
    End Sub

    <Fact>
    Public Sub ReportsOpenBirthdayAndGraduationPlanAndAttendanceIsUnderConstruction()
        Dim b = Browser.LoggedIn()
        b.Get("EvtaTro/Report.aspx")
        b.Post("BtnAttendance=Attendance")
        ' Attendance keeps the browser on Report.aspx and shows a red label, which is why the
        ' Birthday button can be posted from the same page next.
        Assert.Equal("SORRY UNDER CONSTRUCTION!", b.Text("lblTitle"))
        Assert.Contains("color:Red", b.Tag("lblTitle"))
        b.Post("BtnBirthday=Birthday")
        Assert.Equal("/EvtaTro/Birthday.aspx", b.Url.AbsolutePath)

        ' The Birthday post moved the browser away, so Report.aspx is reloaded before the
        ' Graduation Plan button is tried.
        b.Get("EvtaTro/Report.aspx")
        b.Post("Button1=Graduation Plan")
        Assert.Equal("/EvtaTro/GraduationPlansPRINT.aspx", b.Url.AbsolutePath)
        ' The print page is checked for its styling: bold subject labels and an underlined name
        ' field.
        Assert.Contains("font-weight:bold", b.Tag("lblMathematics"))
        Assert.Contains("text-decoration:underline", b.Tag("lblNameFillOut"))
    End Sub

    <Theory>
    <InlineData("BtnAddStudent=Add Student", "/EvtaTro/AddStudent.aspx")>
    <InlineData("BtnModifyStudent=Modify Student", "/EvtaTro/ModifyStudentInfo.aspx")>
    Public Sub AddModifyMenuOpensTheStudentPages(ByVal button As String, ByVal page As String)
        Dim b = Browser.LoggedIn()
        ' A student has to be chosen first, because the student record pages send a browser with
        ' no chosen student back to the select page.
        Db.Student(900000001, "Menu", "Tester")
        b.Get("EvtaTro/ModifyStudentSelectDiff.aspx")
        b.Post("txtStudentID=900000001", "BtnStudentRecord=Student Record")
        b.Get("EvtaTro/AddModifyStudent.aspx")
        b.Post(button)
        Assert.Equal(page, b.Url.AbsolutePath)
    End Sub
End Class
