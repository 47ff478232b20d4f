''' <summary>
''' Checks the birthday report for the current month: after deleting every student whose STU_DOB
''' starts with this month, the page must show its empty message. Of five seeded students only two
''' count; the others are born next month on day "month", have no date, or start with the month plus
''' a "0".
''' </summary>
Public Class BirthdayTests
    <Fact>
    Public Sub ReportListsExactlyTheStudentsBornThisMonth()
        Dim b = Browser.LoggedIn()
        Dim month = Today.Month
        Db.Students("DELETE FROM STUDENT WHERE STU_DOB LIKE @p0", month & "/%")
        b.Get("EvtaTro/Birthday.aspx")
        Assert.Contains("No student has a birthday this month.", b.Page)
        Assert.DoesNotContain("<td>95000000", b.Page)

        ' The month must not match a longer month number (1 and 10) or a day.
        Db.Student(950000001, "Gil", "Iota", dob:=month & "/3/2005")
        Db.Student(950000002, "Hal", "Kappa", dob:=month & "/28/2007")
        Db.Student(950000003, "Ida", "Lambda", dob:=(month Mod 12 + 1) & "/" & month & "/2005")
        Db.Student(950000004, "Jo", "Mu")
        Db.Student(950000005, "Kim", "Nu", dob:=month & "0/1/2006")
        b.Get("EvtaTro/Birthday.aspx")
        ' Ordering by last name puts Iota before Kappa.
        Assert.Equal({"950000001", "950000002"}, Regex.Matches(b.Page, "<td>(95\d+)</td>").Select(Function(m) m.Groups(1).Value))
        Assert.Contains("<td>950000001</td><td>Gil</td><td>Iota</td><td>" & month & "/3/2005</td>", b.Page)
        Assert.DoesNotContain("No student has a birthday this month.", b.Page)
    End Sub
End Class
