Imports System.IO
Imports System.Net.Http
Imports Microsoft.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the running site as a browser does: keeps cookies, follows redirects, and posts a page's
''' form back with every field's current value. The site's address comes from VALRATIA_URL.
''' </summary>
Public Class Browser
    Public Shared ReadOnly Root As New Uri(If(Environment.GetEnvironmentVariable("VALRATIA_URL"), "http://127.0.0.1:8080/"))
    Public ReadOnly Cookies As New CookieContainer
    Public ReadOnly Redirects As New List(Of String)
    Public Url As Uri
    Public Page As String
    Private ReadOnly Client As HttpClient

    Public Sub New()
        Client = New HttpClient(New HttpClientHandler With {.CookieContainer = Cookies, .AllowAutoRedirect = False})
    End Sub

    ''' <summary>A browser that has registered (once) and logged in the test user.</summary>
    Public Shared Function LoggedIn() As Browser
        Dim b As New Browser
        If Db.Rows("SELECT Username FROM Users WHERE Username=@p0", "LoginRecords", "tester").Count = 0 Then
            b.Get("Registeration.aspx")
            b.Post("TxtUserName=tester", "TxtPassword=secret", "TxtEmail=tester@example.org", "BtnRegister=Register")
        End If
        b.Get("login.aspx")
        b.Post("TxtUserName=tester", "TxtPassword=secret", "BtnLogon=Log in")
        Assert.Equal("/EvtaTro/EvtaTro.aspx", b.Url.AbsolutePath)
        Return b
    End Function

    ''' <summary>Opens the group search for "All", "Active" or "Inactive" students.</summary>
    Public Sub OpenGroupSearch(ByVal status As String)
        [Get]("EvtaTro/SelectSearch.aspx")
        Post("BtnGroupSearch=Group")
        Post("__EVENTTARGET=Link" & status & "Students")
    End Sub

    ''' <summary>Picks "category>item" from the group search's lists.</summary>
    Public Sub Pick(ByVal choice As String)
        Dim parts = choice.Split(">"c)
        Post("__EVENTTARGET=LeftListBox", "LeftListBox=" & parts(0))
        If parts.Length > 1 Then Post("__EVENTTARGET=MidListBox", "MidListBox=" & parts(1))
    End Sub

    Public Function [Get](ByVal path As String) As String
        Return Send(New Uri(Root, path), Nothing)
    End Function

    ''' <summary>Posts the form back: "name=value" sets a field, "name" alone leaves it out.</summary>
    Public Function Post(ByVal ParamArray changes() As String) As String
        Dim form = Fields()
        For Each change In changes
            Dim parts = change.Split("="c, 2)
            If parts.Length = 1 Then form.Remove(parts(0)) Else form(parts(0)) = parts(1)
        Next
        Return Send(Url, New FormUrlEncodedContent(form))
    End Function

    Private Function Send(ByVal target As Uri, ByVal form As HttpContent) As String
        Redirects.Clear()
        Dim response = If(form Is Nothing, Client.GetAsync(target).Result, Client.PostAsync(target, form).Result)
        While CInt(response.StatusCode) = 302
            target = New Uri(target, response.Headers.Location)
            Redirects.Add(target.AbsolutePath)
            response = Client.GetAsync(target).Result
        End While
        Url = target
        Page = response.Content.ReadAsStringAsync().Result
        Assert.True(response.IsSuccessStatusCode, Page)
        Return Page
    End Function

    Public Function Fields() As Dictionary(Of String, String)
        Dim form As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Page, "<input[^>]*>")
            Dim a = Attributes(tag.Value)
            If Not a.ContainsKey("name") OrElse a("type") = "submit" Then Continue For
            If a("type") <> "checkbox" Then
                form(a("name")) = a.GetValueOrDefault("value", "")
            ElseIf a.ContainsKey("checked") Then
                form(a("name")) = "on"
            End If
        Next
        For Each list As Match In Regex.Matches(Page, "(<select[^>]*>)(.*?)</select>", RegexOptions.Singleline)
            Dim a = Attributes(list.Groups(1).Value)
            Dim options = Regex.Matches(list.Groups(2).Value, "<option (selected=""selected"" )?value=""([^""]*)""").ToList()
            Dim chosen = options.FirstOrDefault(Function(o) o.Groups(1).Success)
            ' A list box sends nothing while no entry is chosen; a drop-down sends its first one.
            If chosen Is Nothing AndAlso Not a.ContainsKey("size") Then chosen = options.FirstOrDefault()
            If chosen IsNot Nothing Then form(a("name")) = WebUtility.HtmlDecode(chosen.Groups(2).Value)
        Next
        Return form
    End Function

    Private Shared Function Attributes(ByVal tag As String) As Dictionary(Of String, String)
        Return Regex.Matches(tag, "(\w+)=""([^""]*)""").ToDictionary(Function(m) m.Groups(1).Value, Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
    End Function

    ''' <summary>The text inside the element with this id (a label).</summary>
    Public Function Text(ByVal id As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(Page, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value)
    End Function

    Public Function Tag(ByVal id As String) As String
        Return Regex.Match(Page, "<[^>]*id=""" & id & """[^>]*>").Value
    End Function

    ''' <summary>The entries of a list, as the page renders them.</summary>
    Public Function Options(ByVal id As String) As List(Of String)
        Dim list = Regex.Match(Page, "<select[^>]*id=""" & id & """[^>]*>(.*?)</select>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(list, "value=""([^""]*)""").Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

    Public Function Cookie(ByVal name As String) As String
        Return WebUtility.UrlDecode(If(Cookies.GetCookies(Root)(name)?.Value, ""))
    End Function
End Class

''' <summary>The site's SQLite files, for putting test data in and reading what the pages saved.</summary>
Public Module Db
    Private ReadOnly Folder As String = If(Environment.GetEnvironmentVariable("VALRATIA_DATA"), Path.Combine(AppContext.BaseDirectory, "../../../../src/App_Data"))

    ''' <summary>Runs the SQL with @p0, @p1, … bound to the values; each row comes back as "a|b|c".</summary>
    Public Function Rows(ByVal sql As String, ByVal database As String, ByVal ParamArray values() As Object) As List(Of String)
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(Folder, database & ".db"))
            connection.Open()
            Dim command = connection.CreateCommand()
            command.CommandText = sql
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim result As New List(Of String)
            Using reader = command.ExecuteReader()
                While reader.Read()
                    result.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(c) reader.GetValue(c).ToString())))
                End While
            End Using
            Return result
        End Using
    End Function

    ''' <summary>How many handles other processes (the site) hold open on the database file.</summary>
    Public Function OpenHandles(ByVal database As String) As Integer
        Dim file = Path.GetFullPath(Path.Combine(Folder, database & ".db"))
        Dim count = 0
        For Each process In Directory.GetDirectories("/proc")
            Dim id = Path.GetFileName(process)
            If Not id.All(AddressOf Char.IsDigit) OrElse id = CStr(Environment.ProcessId) Then Continue For
            Try
                count += Directory.GetFiles(Path.Combine(process, "fd")).Count(Function(fd) New FileInfo(fd).LinkTarget = file)
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        Next
        Return count
    End Function

    Public Function Students(ByVal sql As String, ByVal ParamArray values() As Object) As List(Of String)
        Return Rows(sql, "StudentRecords", values)
    End Function

    ''' <summary>A student saved as AddStudent saves one (empty text, not NULL), with no classes or projects.</summary>
    Public Sub Student(ByVal id As Long, ByVal first As String, ByVal last As String, Optional ByVal dob As String = "",
                       Optional ByVal grade As String = "", Optional ByVal active As Boolean = True, Optional ByVal flag As String = Nothing)
        Students("DELETE FROM STUDENT WHERE STU_ID=@p0; DELETE FROM CLASS WHERE STU_ID_CLS=@p0; DELETE FROM PROJECT WHERE STU_ID=@p0", id)
        Students("INSERT INTO STUDENT VALUES (@p0, @p1, @p2, '', '', '555-0000', @p3, '', '', @p4, 0, 0, 0, '', @p5, 0)", id, first, last, dob, grade, active)
        If flag IsNot Nothing Then Students("UPDATE STUDENT SET " & flag & "=1 WHERE STU_ID=@p0", id)
    End Sub
End Module
