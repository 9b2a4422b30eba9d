Imports System.Data
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports Xunit

' The site as the README starts it (./start), on a free port of 127.0.0.1.
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Climbs four folders from the test binaries, which reaches the folder holding start and src
    ''' when the output sits at tests/bin/&lt;configuration&gt;/&lt;framework&gt;.
    ''' </summary>
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly Url As String
    ''' <summary>
    ''' Redirects are not followed, so the Continue test sees the 302 and its Location header rather
    ''' than the target page.
    ''' </summary>
    Public ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
    Private ReadOnly host As Process

    Public Sub New()
        ' Port 0 lets the system pick a free port, which is read back and released for the site to
        ' take.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Url = $"http://127.0.0.1:{port}/admin/passwords/importfailurestest.aspx"
        Dim start As New ProcessStartInfo("bash", Path.Combine(Root, "start"))
        start.Environment("PORT") = port.ToString()
        host = Process.Start(start)
        ' Polls once a second for up to three minutes and returns at the first 200. While nothing
        ' listens yet, .Result throws the connection error inside an AggregateException, which is
        ' swallowed so polling goes on, but a script that has exited fails at once.
        Dim deadline As Date = Date.Now.AddMinutes(3)
        Do
            Threading.Thread.Sleep(1000)
            If host.HasExited Then Throw New InvalidOperationException("./start ended with " & host.ExitCode)
            Try
                If Client.GetAsync(Url).Result.StatusCode = HttpStatusCode.OK Then Return
            Catch ex As AggregateException
            End Try
        Loop While Date.Now < deadline
        Throw New TimeoutException("The site did not answer at " & Url)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kills the whole process tree, so the server that ./start launched ends with the script.
        host.Kill(True)
    End Sub
End Class

''' <summary>
''' xUnit shares one Site across this class but builds a new instance per test, so each test saves
''' the shipped data file first and restores it in Dispose, keeping added rows from reaching other
''' tests.
''' </summary>
Public Class ImportFailuresPageTests
    Implements IClassFixture(Of Site), IDisposable

    Private ReadOnly site As Site
    Private ReadOnly dataFile As String
    Private ReadOnly shipped As Byte()

    Public Sub New(site As Site)
        Me.site = site
        dataFile = Path.Combine(site.Root, "src", "App_Data", "ImportFailures.xml")
        shipped = File.ReadAllBytes(dataFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.WriteAllBytes(dataFile, shipped)
    End Sub

    ''' <summary>
    ''' Appends rows after those already in the file. Writing the schema alongside the data keeps
    ''' the column types when the page reads the file back, rather than leaving them to be inferred.
    ''' </summary>
    Private Sub WriteFailures(ParamArray descriptions As String())
        Dim failures As New DataSet()
        failures.ReadXml(dataFile)
        For Each description As String In descriptions
            failures.Tables("ImportFailure").Rows.Add(New Date(2026, 12, 1, 10, 30, 0), "Passwords", description)
        Next
        failures.WriteXml(dataFile, XmlWriteMode.WriteSchema)
    End Sub

    ' Posts the page back as a browser does, with the hidden fields of its last answer.
    Private Function PostBackAsync(page As String, target As String, argument As String) As Task(Of HttpResponseMessage)
        Dim fields As New Dictionary(Of String, String)
        ' Gathers each hidden input, such as the view state, by matching attributes in the order
        ' type, name, id, value; values are HTML-decoded so they go back as the server issued
        ' them.
        For Each field As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]*)"" id=""[^""]*"" value=""([^""]*)""")
            fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        ' These are the fields the browser's __doPostBack fills, naming the control and the
        ' argument of the event to raise.
        fields("__EVENTTARGET") = target
        fields("__EVENTARGUMENT") = argument
        Return site.Client.PostAsync(site.Url, New FormUrlEncodedContent(fields))
    End Function

    Private Async Function PostBackPageAsync(page As String, target As String, argument As String) As Task(Of String)
        Dim answer As HttpResponseMessage = Await PostBackAsync(page, target, argument)
        Assert.Equal(HttpStatusCode.OK, answer.StatusCode)
        Return Await answer.Content.ReadAsStringAsync()
    End Function

    <Fact>
    Public Async Function ShowsTheCountsOfTheQuery() As Task
        Dim page As String = Await site.Client.GetStringAsync(site.Url & "?Failures=2&Successes=5")
        Assert.Contains("during the test import '2' errors were encountered, and '5' passed", page)
    End Function

    <Fact>
    Public Async Function EncodesTheCountsAndRefusesMarkup() As Task
        ' The quotes and ampersand come back as &quot;3&quot; &amp; 4, while a value holding a tag
        ' is stopped by ASP.NET request validation before the page runs, giving a 500.
        Dim page As String = Await site.Client.GetStringAsync(site.Url & "?Failures=" & Uri.EscapeDataString("""3"" & 4") & "&Successes=5")
        Assert.Contains("test import '&quot;3&quot; &amp; 4' errors", page)
        Dim refused As HttpResponseMessage = Await site.Client.GetAsync(site.Url & "?Failures=" & Uri.EscapeDataString("<b>2</b>"))
        Assert.Equal(HttpStatusCode.InternalServerError, refused.StatusCode)
        Assert.Contains("HttpRequestValidationException", Await refused.Content.ReadAsStringAsync())
    End Function

    <Fact>
    Public Async Function ListsTheRecordedFailures() As Task
        WriteFailures("<i>no</i> password set")
        Dim page As String = Await site.Client.GetStringAsync(site.Url)
        Assert.Contains("&lt;i&gt;no&lt;/i&gt; password set", page)
        Assert.Contains("Passwords", page)
        Assert.Matches("12/0?1/2026 10:30", page)
        Assert.DoesNotContain("2026-12-01T", page)
    End Function

    <Fact>
    Public Async Function ShowsTenRowsAPage() As Task
        ' Twelve rows numbered 01 to 12, each matching failure \d\d exactly; at ten rows a page,
        ' Page$2 is page index 1 and holds only 11 and 12.
        WriteFailures(Enumerable.Range(1, 12).Select(Function(n) $"failure {n:00}").ToArray())
        Dim page As String = Await site.Client.GetStringAsync(site.Url)
        Assert.Equal(10, Regex.Matches(page, "failure \d\d").Count)
        page = Await PostBackPageAsync(page, "RadGrid1", "Page$2")
        Assert.Equal({"failure 11", "failure 12"}, Regex.Matches(page, "failure \d\d").Select(Function(m) m.Value))
    End Function

    <Fact>
    Public Async Function SortsByAColumnAndReversesOnASecondClick() As Task
        ' Rows go in out of order; the first Sort$Description stores Description ASC and shows a,
        ' b, c, and the second finds that order stored, switches to Description DESC and shows c,
        ' b, a.
        WriteFailures("sorted b", "sorted c", "sorted a")
        Dim page As String = Await site.Client.GetStringAsync(site.Url)
        page = Await PostBackPageAsync(page, "RadGrid1", "Sort$Description")
        Assert.Equal({"sorted a", "sorted b", "sorted c"}, Regex.Matches(page, "sorted \w").Select(Function(m) m.Value))
        page = Await PostBackPageAsync(page, "RadGrid1", "Sort$Description")
        Assert.Equal({"sorted c", "sorted b", "sorted a"}, Regex.Matches(page, "sorted \w").Select(Function(m) m.Value))
    End Function

    <Fact>
    Public Async Function ContinueGoesBackToThePasswordsArea() As Task
        Dim page As String = Await site.Client.GetStringAsync(site.Url)
        Dim answer As HttpResponseMessage = Await PostBackAsync(page, "ContinueButton", "")
        Assert.Equal(HttpStatusCode.Found, answer.StatusCode)
        ' The ~ in the redirect target resolves against the site root.
        Assert.Equal("/admin/passwords/", answer.Headers.Location.OriginalString)
    End Function
End Class
