Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.Json
Imports System.Text.RegularExpressions
Imports MySqlConnector

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A browser session against the running site: sign-in, the page, its postbacks and page methods.</summary>
Public Class Site
    Public Const Root As String = "http://127.0.0.1:8080/"
    Public Const PageUrl As String = Root & "Radiology/RadiologyResultEntryForm.aspx"
    Public ReadOnly Http As HttpClient

    Public Sub New(Optional user As String = "U1", Optional userName As String = "Radiologist One", Optional doCode As String = "D1")
        Http = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
        If user IsNot Nothing Then
            Http.GetStringAsync(Root & "Login.aspx?UserCode=" & user & "&UserName=" & Uri.EscapeDataString(userName) &
                                "&HoCode=MH1&OutletCode=OU1&DoCode=" & doCode).Wait()
        End If
    End Sub

    Public Function Open(query As String) As WebPage
        Dim url As String = PageUrl & "?" & query
        Return New WebPage(url, Http.GetStringAsync(url).Result)
    End Function

    ''' <summary>Posts the form back as a browser does when the named button is pressed, with the given fields changed.</summary>
    Public Function PostBack(page As WebPage, button As String, Optional changes As Dictionary(Of String, String) = Nothing) As WebPage
        Dim fields As New Dictionary(Of String, String)(page.Fields)
        If changes IsNot Nothing Then
            For Each kv In changes
                If kv.Value Is Nothing Then fields.Remove(kv.Key) Else fields(kv.Key) = kv.Value
            Next
        End If
        If page.ImageButtons.Contains(button) Then
            fields(button & ".x") = "1" : fields(button & ".y") = "1"
        ElseIf button.StartsWith("__") Then
            fields("__EVENTTARGET") = button.Substring(2)
        Else
            fields(button) = If(page.ButtonValues.ContainsKey(button), page.ButtonValues(button), button)
        End If
        Dim response = Http.PostAsync(page.Url, New FormUrlEncodedContent(fields)).Result
        Return New WebPage(page.Url, response.Content.ReadAsStringAsync().Result)
    End Function

    ''' <summary>Calls a page method the way the page script does and returns its result (the "d" member).</summary>
    Public Function CallMethod(name As String, args As Object) As JsonElement
        Dim body As New StringContent(JsonSerializer.Serialize(args), Encoding.UTF8, "application/json")
        Dim response = Http.PostAsync(PageUrl & "/" & name, body).Result
        Dim text As String = response.Content.ReadAsStringAsync().Result
        Assert.True(response.IsSuccessStatusCode, text)
        Return JsonDocument.Parse(text).RootElement.GetProperty("d")
    End Function
End Class

''' <summary>A page as the browser received it, with the fields its form would post.</summary>
Public Class WebPage
    Public ReadOnly Url As String
    Public ReadOnly Html As String
    Public ReadOnly Fields As New Dictionary(Of String, String)
    Public ReadOnly ButtonValues As New Dictionary(Of String, String)
    Public ReadOnly ImageButtons As New HashSet(Of String)

    Public Sub New(url As String, html As String)
        Me.Url = url
        Me.Html = html
        For Each m As Match In Regex.Matches(html, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim a = Attributes(m.Value)
            If Not a.ContainsKey("name") Then Continue For
            Select Case If(a.ContainsKey("type"), a("type").ToLowerInvariant(), "text")
                Case "submit", "button" : ButtonValues(a("name")) = If(a.ContainsKey("value"), a("value"), "")
                Case "image" : ImageButtons.Add(a("name"))
                Case "checkbox", "radio"
                    If a.ContainsKey("checked") Then Fields(a("name")) = If(a.ContainsKey("value"), a("value"), "on")
                Case "file"
                Case Else
                    If Not a.ContainsKey("disabled") Then Fields(a("name")) = If(a.ContainsKey("value"), a("value"), "")
            End Select
        Next
        For Each m As Match In Regex.Matches(html, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim a = Attributes(m.Groups(1).Value)
            If a.ContainsKey("name") Then Fields(a("name")) = WebUtility.HtmlDecode(m.Groups(2).Value.TrimStart(ChrW(13)).TrimStart(ChrW(10)))
        Next
        For Each m As Match In Regex.Matches(html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim a = Attributes(m.Groups(1).Value)
            Dim opts = Regex.Matches(m.Groups(2).Value, "<option\b[^>]*>", RegexOptions.IgnoreCase).Select(Function(o) Attributes(o.Value)).ToList()
            Dim chosen = If(opts.FirstOrDefault(Function(o) o.ContainsKey("selected")), opts.FirstOrDefault())
            If a.ContainsKey("name") AndAlso chosen IsNot Nothing Then Fields(a("name")) = chosen("value")
        Next
    End Sub

    Public Shared Function Attributes(tag As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each m As Match In Regex.Matches(tag, "([\w:$.-]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'))?")
            If Not result.ContainsKey(m.Groups(1).Value) Then result(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value & m.Groups(3).Value)
        Next
        Return result
    End Function

    ''' <summary>The text inside the element with the given id (tags removed), or Nothing when it is not on the page.</summary>
    Public Function Text(id As String) As String
        Dim m = Regex.Match(Html, "<(\w+)\b[^>]*\bid=""" & Regex.Escape(id) & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        If Not m.Success Then Return Nothing
        Return WebUtility.HtmlDecode(Regex.Replace(m.Groups(2).Value, "<[^>]+>", "")).Trim()
    End Function

    ''' <summary>The attributes of the element with the given id (empty when it is not on the page).</summary>
    Public Function Attr(id As String) As Dictionary(Of String, String)
        Return Attributes(Regex.Match(Html, "<\w+\b[^>]*\bid=""" & Regex.Escape(id) & """[^>]*>").Value)
    End Function

    ''' <summary>The posted name of a control in a repeater's rows: the last one (the entry row) unless a row index is given.</summary>
    Public Function Name(repeater As String, id As String, Optional row As Integer = -1) As String
        Dim names = Fields.Keys.Concat(ImageButtons).Concat(ButtonValues.Keys).Where(Function(k) k.StartsWith(repeater & "$") AndAlso k.EndsWith("$" & id)).OrderBy(Function(k) k).ToList()
        Return If(row < 0, names.Last(), names(row))
    End Function

    ''' <summary>The values of a control in each visible row of a repeater, in order.</summary>
    Public Function Rows(repeater As String, id As String) As List(Of String)
        Return Regex.Matches(Html, "<input[^>]*name=""" & Regex.Escape(repeater) & "\$ctl\d+\$" & id & """[^>]*>").Select(Function(m) If(Attributes(m.Value).GetValueOrDefault("value"), "")).ToList()
    End Function

    ''' <summary>The value the form posts for a field whose name ends with the given control id.</summary>
    Public Function Field(id As String) As String
        Dim key = Fields.Keys.FirstOrDefault(Function(k) k = id OrElse k.EndsWith("$" & id))
        Return If(key Is Nothing, Nothing, Fields(key))
    End Function
End Class

''' <summary>The test database: the schema with the sample rows, reloaded by Reset.</summary>
Public Module Db
    Public Const Connection As String = "Server=127.0.0.1;Port=3406;Database=cas;User ID=cas;Password=cas;SslMode=None;AllowUserVariables=true"

    ''' <summary>The project's top folder, found above the test binaries.</summary>
    Public Function TopDir() As String
        Dim dir As String = AppContext.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "db", "schema.sql"))
            dir = Path.GetDirectoryName(dir)
        Loop
        Return dir
    End Function

    Public Sub Reset()
        Dim dir As String = TopDir()
        Execute(File.ReadAllText(Path.Combine(dir, "db", "schema.sql")) & vbLf & File.ReadAllText(Path.Combine(dir, "tests", "data", "sample.sql")))
    End Sub

    Public Function Query(sql As String) As DataTable
        Using cn As New MySqlConnection(Connection)
            cn.Open()
            Dim table As New DataTable
            Using reader = New MySqlCommand(sql, cn).ExecuteReader()
                table.Load(reader)
            End Using
            Return table
        End Using
    End Function

    Public Sub Execute(sql As String)
        Using cn As New MySqlConnection(Connection)
            cn.Open()
            Call New MySqlCommand(sql, cn).ExecuteNonQuery()
        End Using
    End Sub
End Module
