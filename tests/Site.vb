' Starts the site as ./run.sh does, with tests/data.sql, once for all the tests.
Public Class Site
    Implements IDisposable
    Public Const Port As Integer = 18080
    Private ReadOnly Server As Process

    Public Sub New()
        Dim root = AppContext.BaseDirectory
        While Not File.Exists(Path.Combine(root, "run.sh"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        Dim start As New ProcessStartInfo(Path.Combine(root, "run.sh"), Path.Combine(root, "tests", "data.sql")) With {.RedirectStandardOutput = True}
        start.Environment("PORT") = Port.ToString()
        start.Environment("FASTCGI_PORT") = (Port + 1).ToString()
        Server = Process.Start(start)
        Do
            Dim line = Server.StandardOutput.ReadLine()
            If line Is Nothing Then Throw New Exception("./run.sh ended before the site started")
            If line.StartsWith("Site:") Then Exit Do
        Loop
        ' Keeps reading what the servers print, so that a full pipe never blocks them.
        Threading.Tasks.Task.Run(Sub() Server.StandardOutput.ReadToEnd())
        Dim browser As New Browser
        For attempt = 1 To 120
            Try
                If browser.GetPage("/about.aspx").Status = HttpStatusCode.OK Then Return
            Catch ex As HttpRequestException
            End Try
            Threading.Thread.Sleep(1000)
        Next
        Throw New Exception("the site did not answer")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-TERM " & Server.Id).WaitForExit()
        Server.WaitForExit(30000)
    End Sub
End Class

<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class

Public Class Reply
    Public Status As HttpStatusCode
    Public Location As String
    Public Body As String
End Class

' A browser without script: keeps cookies, does not follow redirects, and posts back the fields of
' the last page it got (hidden fields and text boxes as they were) with the ones it is given.
Public Class Browser
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri("http://127.0.0.1:" & Site.Port)}
    Private LastPage As String = ""

    Public Function GetPage(path As String) As Reply
        Return Send(New HttpRequestMessage(HttpMethod.Get, path))
    End Function

    Public Function Post(path As String, ParamArray fields As String()) As Reply
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(LastPage, "<input\b[^>]*>")
            Dim attributes = Regex.Matches(input.Value, "(\w+)=""([^""]*)""").ToDictionary(Function(m) m.Groups(1).Value.ToLower(), Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
            If attributes.ContainsKey("name") AndAlso Not {"submit", "image", "button"}.Contains(attributes.GetValueOrDefault("type")) Then
                form(attributes("name")) = attributes.GetValueOrDefault("value", "")
            End If
        Next
        For index = 0 To fields.Length - 1 Step 2
            form(fields(index)) = fields(index + 1)
        Next
        Return Send(New HttpRequestMessage(HttpMethod.Post, path) With {.Content = New FormUrlEncodedContent(form)})
    End Function

    Private Function Send(request As HttpRequestMessage) As Reply
        Dim response = Client.Send(request)
        Dim reply As New Reply With {.Status = response.StatusCode, .Location = response.Headers.Location?.OriginalString,
            .Body = response.Content.ReadAsStringAsync().Result}
        If reply.Status = HttpStatusCode.OK Then LastPage = reply.Body
        Return reply
    End Function

    ' The text of the element whose id ends with _name, as the page shows it.
    Public Shared Function Text(page As Reply, name As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(page.Body, "id=""(?:\w*_)?" & name & """[^>]*>([^<]*)<").Groups(1).Value)
    End Function

    ' The value of the box whose id ends with _name.
    Public Shared Function Value(page As Reply, name As String) As String
        Dim input = Regex.Match(page.Body, "<input[^>]*id=""(?:\w*_)?" & name & """[^>]*>").Value
        Return WebUtility.HtmlDecode(Regex.Match(input, "value=""([^""]*)""").Groups(1).Value)
    End Function
End Class
