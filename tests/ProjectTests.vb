''' <summary>
''' Covers the project grid on ModifyStudentProject.aspx for one student. The constructor reseeds
''' eleven project names with IDs 6001–6011, seeds student 940000001 and opens that student's
''' project page. Shown reads the PROJ_ID column of the grid in display order. Click follows a grid
''' link by its visible text. Together these let the tests check adding, duplicate rejection,
''' deletion, paging, the passed/failed filters and sorting.
''' </summary>
Public Class ProjectTests
    Private ReadOnly b As Browser = Browser.LoggedIn()

    Public Sub New()
        Db.Students("DELETE FROM PROJECTNAME WHERE PROJ_ID BETWEEN 6001 AND 6011")
        For id = 6001 To 6011
            ' Names run backwards against IDs: 6001 gets Chr(75) "K", and 6011 gets Chr(65) "A".
            Db.Students("INSERT INTO PROJECTNAME VALUES (@p0, @p1)", id, "T6 Project " & Chr(75 - id + 6001))
        Next
        Db.Student(940000001, "Fay", "Theta")
        b.Get("EvtaTro/ModifyStudentSelectDiff.aspx")
        b.Post("txtStudentID=940000001", "BtnProjectRecord=Project Record")
    End Sub

    ''' <summary>The PROJ_ID column of the grid, in the order shown.</summary>
    Private Function Shown() As String
        ' Only rows that have a Delete link followed by this student's ID cell are matched, and
        ' the capture is the next cell.
        Return String.Join(" ", Regex.Matches(b.Page, "Delete</a>\s*</td><td>940000001</td><td>(\d+)</td>").Select(Function(m) m.Groups(1).Value))
    End Function

    Private Sub Click(ByVal linkText As String)
        ' Finds the __doPostBack target of the link with this text, where &#39; is the
        ' HTML-encoded quote, and posts it as the event target.
        b.Post("__EVENTTARGET=" & Regex.Match(b.Page, "__doPostBack\(&#39;([^&]+)&#39;,&#39;&#39;\)"">" & linkText & "</a>").Groups(1).Value)
    End Sub

    <Fact>
    Public Sub ProjectIsAddedOnceAndDeleted()
        Assert.Equal("Modifying Fay Theta - 940000001.", b.Text("lblModifyInfo"))
        b.Post("DDLProjects=6001 - T6 Project K", "TxtProjDate=2/2/2022", "BtnAddProject=Add")
        Assert.Equal("6001", Shown())
        Assert.Contains("<td>2/2/2022</td><td>False</td><td>T6 Project K</td>", b.Page)
        Assert.Contains("return DeleteConfirm();", b.Page)

        ' The same project with a different date is refused, and the table still holds the single
        ' row with the first date.
        b.Post("DDLProjects=6001 - T6 Project K", "TxtProjDate=3/3/2022", "BtnAddProject=Add")
        Assert.Equal("Student already has 6001 - T6 Project K. Please check the record.", b.Text("lblModifyGroup"))
        Assert.Equal({"940000001|6001|2/2/2022|0"}, Db.Students("SELECT * FROM PROJECT WHERE STU_ID=940000001"))

        b.Get("EvtaTro/ModifyStudentProject.aspx")
        ' Posts the first delete link found in the grid.
        b.Post("__EVENTTARGET=" & Regex.Match(b.Page, "DataGridProject\$ctl\d+\$cmdDel").Value)
        Assert.Empty(Db.Students("SELECT * FROM PROJECT WHERE STU_ID=940000001"))
        Assert.Equal("", Shown())
    End Sub

    <Fact>
    Public Sub ProjectsFilterSortAndPage()
        For id = 6001 To 6011
            ' id Mod 2 gives odd IDs 1 and even IDs 0, so the Passed filter below shows the odd
            ' IDs and the Failed filter shows the even ones.
            Db.Students("INSERT INTO PROJECT VALUES (940000001, @p0, '1/1/2022', @p1)", id, id Mod 2)
        Next
        b.Get("EvtaTro/ModifyStudentProject.aspx")
        ' Eleven rows and a ten-row page: the first page ends at 6010, and the "&gt;" (>) pager
        ' link shows 6011 alone.
        Assert.Equal("6001 6002 6003 6004 6005 6006 6007 6008 6009 6010", Shown())
        Click("&gt;")
        Assert.Equal("6011", Shown())

        b.Get("EvtaTro/ModifyStudentProject.aspx")
        b.Post("__EVENTTARGET=CheckBoxShowPassed", "CheckBoxShowPassed=on")
        Assert.Equal("6001 6003 6005 6007 6009 6011", Shown())
        b.Post("__EVENTTARGET=CheckBoxShowFailed", "CheckBoxShowFailed=on")
        Assert.Equal("6002 6004 6006 6008 6010", Shown())
        ' The two filters exclude each other: ticking Failed clears Passed.
        Assert.DoesNotContain("checked", b.Tag("CheckBoxShowPassed"))

        Click("PROJ_NAME")
        ' Sorting the failed rows by name reverses them, because 6010 is "T6 Project B" while 6002
        ' is "T6 Project J".
        Assert.Equal("6010 6008 6006 6004 6002", Shown())
    End Sub
End Class
