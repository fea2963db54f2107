Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>The site as ./start.sh serves it, on free ports; stopped with SIGTERM as Ctrl-C would.</summary>
Public Class Site
    Implements IDisposable

    Public ReadOnly BaseUrl As String
    ''' <summary>
    ''' This is the database inside the repository that the served site uses, and PageTests rebuilds
    ''' it before each test.
    ''' </summary>
    Public ReadOnly DbFile As String = Path.Combine(RepoRoot, "src", "App_Data", "diet.db")
    Private ReadOnly _process As Process

    Public Sub New()
        ' Two free ports are taken, one for PORT and one for FCGI_PORT, and both reach start.sh
        ' through its environment.
        Dim port As Integer = FreePort()
        BaseUrl = "http://127.0.0.1:" & port
        Dim info As New ProcessStartInfo("bash", "start.sh") With {.WorkingDirectory = RepoRoot, .UseShellExecute = False,
            .RedirectStandardOutput = True, .RedirectStandardError = True}
        info.EnvironmentVariables("PORT") = port.ToString()
        info.EnvironmentVariables("FCGI_PORT") = FreePort().ToString()
        _process = Process.Start(info)
        ' Output is read asynchronously and dropped, so full pipes cannot block the child process.
        _process.BeginOutputReadLine()
        _process.BeginErrorReadLine()
        ' Polls once a second for up to three minutes until the page serves its approval table. A
        ' refused connection surfaces from .Result as an AggregateException and is ignored. The
        ' loop also stops if the process exits, and neither ending throws.
        Dim deadline As Date = Date.Now.AddMinutes(3)
        Do
            Threading.Thread.Sleep(1000)
            Try
                If New Session(Me).Get("/Dietary/DietApproval.aspx").Contains("tblApproval") Then Exit Do
            Catch ex As AggregateException
            End Try
        Loop Until Date.Now > deadline OrElse _process.HasExited
    End Sub

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the OS pick a free loopback port. The listener is then stopped so that
        ' start.sh can bind that port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' kill without a signal option sends SIGTERM, and the wait for the process to end is
        ' capped at 20 seconds.
        Process.Start("kill", _process.Id.ToString()).WaitForExit()
        _process.WaitForExit(20000)
    End Sub
End Class

''' <summary>A browser's session: cookies, the page's form fields and its postbacks.</summary>
Public Class Session
    Private ReadOnly _site As Site
    ''' <summary>
    ''' The cookie container keeps the session cookie, so values set by SignIn.ashx carry into later
    ''' requests.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})

    Public Sub New(ByVal site As Site)
        _site = site
    End Sub

    Public Function [Get](ByVal path As String) As String
        Return _client.GetStringAsync(_site.BaseUrl & path).Result
    End Function

    ''' <summary>Posts the form of html back as the browser would after a click on target (changes: name, value; Nothing removes).</summary>
    Public Function PostBack(ByVal html As String, ByVal target As String, ParamArray changes() As String) As String
        Dim fields As New Dictionary(Of String, String)
        ' Collects what a browser submits: hidden and text inputs plus checked ones, such as
        ' ticked boxes and the chosen radio. A checked input without a value posts "on".
        For Each input As Match In Regex.Matches(html, "<input [^>]*>")
            Dim tag As String = input.Value
            Dim name As String = Attribute(tag, "name"), type As String = Attribute(tag, "type")
            If name IsNot Nothing AndAlso (type = "hidden" OrElse type = "text" OrElse tag.Contains("checked=")) Then
                fields(name) = If(Attribute(tag, "value"), "on")
            End If
        Next
        ' A select with no selected option posts "".
        For Each sel As Match In Regex.Matches(html, "<select name=""([^""]*)""[\s\S]*?</select>")
            Dim selected As Match = Regex.Match(sel.Value, "<option selected=""selected"" value=""([^""]*)""")
            fields(sel.Groups(1).Value) = selected.Groups(1).Value
        Next
        ' __EVENTTARGET names the control the postback acts for. Image buttons pass "" and send
        ' their .x/.y fields instead.
        fields("__EVENTTARGET") = target
        ' changes holds name/value pairs. A Nothing value removes the field, as with an unticked
        ' box.
        For i As Integer = 0 To changes.Length - 1 Step 2
            If changes(i + 1) Is Nothing Then fields.Remove(changes(i)) Else fields(changes(i)) = changes(i + 1)
        Next
        ' Always posts to the approval page, whatever page the html came from.
        Dim response = _client.PostAsync(_site.BaseUrl & "/Dietary/DietApproval.aspx", New FormUrlEncodedContent(fields)).Result
        Return response.Content.ReadAsStringAsync().Result
    End Function

    Public Function PageMethod(ByVal json As String) As String
        Dim content As New StringContent(json, Encoding.UTF8, "application/json")
        ' The method name is appended to the page path, which is the URL that ASP.NET page methods
        ' answer on.
        Return _client.PostAsync(_site.BaseUrl & "/Dietary/DietApproval.aspx/LoadPendList", content).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        ' The leading space stops the pattern matching the tail of a longer attribute name ending
        ' in name. Entities are decoded so that posted values are the plain text.
        Dim m As Match = Regex.Match(tag, " " & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The patients listed in the booking list of html.</summary>
    Public Shared Function Patients(ByVal html As String) As String
        ' Reads the hdnPatName fields in row order, one per listed booking.
        Return String.Join(",", Regex.Matches(html, "hdnPatName""[^>]*value=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
    End Function
End Class
