' Starts the site with the README's start command, on a copy of src/ with the tests' own data file and a
' free loopback port, and stops it when the tests are done.
Public Class Site
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "testscript-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly BaseUrl As String
    Private ReadOnly Server As Process

    Public Sub New()
        Me.New(False)
    End Sub

    Protected Sub New(ByVal PassiveNode As Boolean)
        Dim Repo As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(Repo, "start.sh"))
            Repo = Path.GetDirectoryName(Repo.TrimEnd("/"c))
        Loop
        My.Computer.FileSystem.CopyDirectory(Path.Combine(Repo, "src"), Root)
        WriteData()
        Dim Config As String = Path.Combine(Root, "web.config")
        File.WriteAllText(Config, Regex.Replace(File.ReadAllText(Config), "(key=""PassiveNode"" value="")\w+", "$1" & PassiveNode.ToString))

        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        BaseUrl = "http://127.0.0.1:" & Port
        Server = Process.Start(New ProcessStartInfo("bash", $"""{Repo}/start.sh"" {Port} ""{Root}""") With {.UseShellExecute = False})

        Dim Ready As DateTime = DateTime.Now.AddMinutes(5)
        Do Until DateTime.Now > Ready
            Try
                If New Browser(Me).Open(1).StatusCode = Net.HttpStatusCode.OK Then Exit Do
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(1000)
        Loop
    End Sub

    ' The tests' data file, with each pair of (old, new) text replaced.
    Public Sub WriteData(ParamArray Replacements As String())
        Dim Data As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data.xml"))
        For i As Integer = 0 To Replacements.Length - 1 Step 2
            Data = Data.Replace(Replacements(i), Replacements(i + 1))
        Next
        File.WriteAllText(DataFile, Data)
    End Sub

    Public ReadOnly Property DataFile As String
        Get
            Return Path.Combine(Root, "App_Data", "Data.xml")
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", Server.Id.ToString).WaitForExit()
        Server.WaitForExit()
        Directory.Delete(Root, True)
    End Sub
End Class

Public Class PassiveNodeSite
    Inherits Site

    Public Sub New()
        MyBase.New(True)
    End Sub
End Class

' Drives the page as a browser does: one session, and a postback sends back the fields that the page rendered.
Public Class Browser
    Private ReadOnly Site As Site
    Private ReadOnly Client As HttpClient
    Private Url As String
    Public Html As String

    Public Sub New(ByVal Site As Site)
        Me.Site = Site
        Client = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
    End Sub

    Public Function Open(ByVal ScriptID As String) As HttpResponseMessage
        Url = Site.BaseUrl & "/TestScript.aspx?ScriptID=" & ScriptID
        Return Read(Client.GetAsync(Url).Result)
    End Function

    ' Posts back for that control, with the editor's script copied into HiddenScript as the page's script does,
    ' and the fields given as name, value pairs in place of the rendered ones.
    Public Function Post(ByVal EventTarget As String, ParamArray Fields As String()) As HttpResponseMessage
        Dim Form As New Dictionary(Of String, String)
        For Each Tag As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim Name As String = Regex.Match(Tag.Value, "name=""([^""]+)""").Groups(1).Value
            If Name <> "" AndAlso (Not Tag.Value.Contains("type=""radio""") OrElse Tag.Value.Contains("checked")) Then
                Form(Name) = Web.HttpUtility.HtmlDecode(Regex.Match(Tag.Value, "value=""([^""]*)""").Groups(1).Value)
            End If
        Next
        For Each Field As Match In Regex.Matches(Html, "<textarea [^>]*name=""([^""]+)""[^>]*>\r?\n?(.*?)</textarea>", RegexOptions.Singleline)
            Form(Field.Groups(1).Value) = Web.HttpUtility.HtmlDecode(Field.Groups(2).Value).Replace(vbCrLf, vbLf)
        Next
        Form("HiddenScript") = Web.HttpUtility.HtmlDecode(Regex.Match(Html, "<div id=""editor""[^>]*>(.*?)</div>", RegexOptions.Singleline).Groups(1).Value)
        Form("__EVENTTARGET") = EventTarget
        For i As Integer = 0 To Fields.Length - 1 Step 2
            Form(Fields(i)) = Fields(i + 1)
        Next
        Return Read(Client.PostAsync(Url, New FormUrlEncodedContent(Form)).Result)
    End Function

    Private Function Read(ByVal Response As HttpResponseMessage) As HttpResponseMessage
        Html = Response.Content.ReadAsStringAsync().Result
        Return Response
    End Function

    Public ReadOnly Property Results As String
        Get
            Return Web.HttpUtility.HtmlDecode(Regex.Match(Html, "name=""Results""[^>]*>\r?\n?(.*?)</textarea>", RegexOptions.Singleline).Groups(1).Value)
        End Get
    End Property
End Class
