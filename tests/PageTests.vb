<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new instance for each test but shares one Site, and so one server and one data
''' file, across the class. That is why test parallelization is turned off.
''' </summary>
Public Class PageTests
    Implements IClassFixture(Of Site)

    Private ReadOnly Site As Site
    Private ReadOnly Page As Browser

    Public Sub New(ByVal Site As Site)
        Me.Site = Site
        ' Restores the fixture data, so a test starts clean even after an earlier test saved or
        ' rewrote roles.
        Site.WriteData()
        Page = New Browser(Site)
    End Sub

    Private Function HostsRows() As Integer
        ' Takes the rows attribute of the Hosts textarea. The pattern needs rows to come before
        ' name in the tag, and CInt of an empty match throws.
        Return CInt(Regex.Match(Page.Html, "rows=""(\d+)""[^>]*name=""Hosts""").Groups(1).Value)
    End Function

    <Fact>
    Public Sub OpeningAScriptShowsItsNameTextAndOnlyTheFieldsThatItNames()
        Page.Open("1")
        Assert.Contains("value=""Host Script""", Page.Html)
        ' The rendered text has its apostrophes HTML-encoded as &#39;.
        Assert.Contains("Test-Host -HostName &#39;[HostName]&#39;", Page.Html)
        Assert.Contains("<link href=""/css/site.css""", Page.Html)
        For Each Shown As String In {"TitleDiv", "PortDiv", "GenericField1Div"}
            Assert.Contains("id=""" & Shown & """", Page.Html)
        Next
        For Each Hidden As String In {"URLDiv", "SQLPortDiv", "UsernameDiv", "CurrentPasswordDiv", "KeyTypeDiv"}
            Assert.DoesNotContain("id=""" & Hidden & """", Page.Html)
        Next
        Assert.Contains(">LoginID</span>", Page.Html)
        Assert.Equal(6, HostsRows())

        Page.Open("3")
        Assert.Contains(">Generic Field 1</span>", Page.Html)
        ' Script 3 gives the Hosts box 4 rows, where script 1 gave 6, and labels the generic field
        ' differently.
        Assert.Equal(4, HostsRows())
    End Sub

    <Fact>
    Public Sub ClearResultsPutsBackTheWaitingText()
        Page.Open("1")
        Page.Post("ClearResultsButton", "Results", "old output")
        Assert.Equal("Waiting for script to be run...", Page.Results)
    End Sub

    <Fact>
    Public Sub AnUnknownScriptSendsTheUserToRecordNotFound()
        ' Redirects are not followed, so the Location header can be checked.
        Assert.EndsWith("/error/recordnotfound.aspx", Page.Open("99").Headers.Location.ToString())
    End Sub

    <Fact>
    Public Sub AUserWithoutTheRoleIsSentAwayOnOpeningOnRunAndOnSave()
        Page.Open("1")
        Dim Saving As New Browser(Site)
        Saving.Open("1")
        ' The role is renamed after both browsers have opened the page, so this proves the role is
        ' checked again on each postback, not only on first load.
        Site.WriteData("<Role>PS PowerShell Scripts</Role>", "<Role>Other</Role>")
        Dim Stored As String = File.ReadAllText(Site.DataFile)
        Assert.EndsWith("/error/nonsecurityadmin.aspx", Page.Post("RunScriptButton").Headers.Location.ToString())
        Assert.EndsWith("/error/nonsecurityadmin.aspx", Saving.Post("SaveButton", "ScriptName", "Changed").Headers.Location.ToString())
        ' An unchanged file shows that the refused save wrote nothing.
        Assert.Equal(Stored, File.ReadAllText(Site.DataFile))
        ' A new Browser is a new session, so this covers the check on first load.
        Assert.EndsWith("/error/nonsecurityadmin.aspx", New Browser(Site).Open("1").Headers.Location.ToString())
    End Sub

    <Fact>
    Public Sub AnInbuiltScriptCannotBeSaved()
        Page.Open("2")
        Assert.Contains("You cannot make changes to Inbuilt scripts", Page.Html)
        ' The Save control renders no postback link.
        Assert.DoesNotContain("__doPostBack(&#39;SaveButton", Page.Html)

        Page.Open("1")
        ' Inbuilt is set after the page was opened, so the save must read the flag from the file
        ' again rather than trust the rendered page.
        Site.WriteData("<Inbuilt>False</Inbuilt>", "<Inbuilt>True</Inbuilt>")
        Dim Stored As String = File.ReadAllText(Site.DataFile)
        Page.Post("SaveButton", "ScriptName", "Changed")
        Assert.Contains("You cannot make changes to Inbuilt scripts", Page.Html)
        Assert.Equal(Stored, File.ReadAllText(Site.DataFile))
    End Sub

    <Fact>
    Public Sub SaveStoresTheNewNameAndScriptAndClosesTheWindow()
        Page.Open("1")
        ' HiddenScript replaces the editor text copied from the page; the angle brackets come back
        ' HTML-encoded inside the editor div.
        Page.Post("SaveButton", "ScriptName", "Saved Script", "HiddenScript", "Write-Output '<saved>'")
        Assert.Contains("CloseWindow('Reset Script Successfully Saved');", Page.Html)

        Page.Open("1")
        Assert.Contains("value=""Saved Script""", Page.Html)
        Assert.Contains(">Write-Output &#39;&lt;saved&gt;&#39;</div>", Page.Html)
    End Sub

    <Fact>
    Public Sub RunExecutesTheScriptOncePerHostWithTheFieldsAndSessionValuesPutIn()
        Page.Open("1")
        ' The blank line and the trailing newline must not count as hosts, so exactly two runs are
        ' expected, one for web01 and one for web02.
        Page.Post("RunScriptButton", "Hosts", "web01" & vbCrLf & vbCrLf & "web02" & vbCrLf, "Title", "Mail", "Port", "2222", "GenericField1", "login1")
        Assert.Equal(2, Regex.Matches(Page.Results, "Executing").Count)
        For Each HostName As String In {"web01", "web02"}
            Assert.Contains("Executing for Host '" & HostName & "' at", Page.Results)
            Assert.Contains("[" & HostName & "|Mail|2222|login1|00:01:00]", Page.Results)
        Next
    End Sub

    <Fact>
    Public Sub RunWithoutHostsExecutesTheScriptOnce()
        Page.Open("1")
        Page.Post("RunScriptButton")
        Assert.Equal(1, Regex.Matches(Page.Results, "Executing").Count)
        Assert.Contains("Executing script at", Page.Results)
        ' With no fields posted, each value is empty, leaving only the separators.
        Assert.Contains("[||||00:01:00]", Page.Results)
    End Sub

    <Fact>
    Public Sub RunValidatesAnActiveDirectoryAccountOnceWhateverTheHosts()
        Page.Open("2")
        Page.Post("RunScriptButton", "Hosts", "web01" & vbCrLf & "web02", "Username", "jsmith")
        ' Script 2 runs once even though two hosts are given.
        Assert.Equal(1, Regex.Matches(Page.Results, "Executing").Count)
        Assert.Contains("Executing for 'Active Directory Account' validation at", Page.Results)
        Assert.Contains("validated jsmith", Page.Results)
    End Sub

    <Fact>
    Public Sub AFailingScriptShowsItsMessageInResults()
        Page.Open("1")
        ' A thrown error ends the PowerShell run, and its message reaches Results instead of
        ' failing the request.
        Page.Post("RunScriptButton", "HiddenScript", "throw 'Access is denied'")
        Assert.Contains("Access is denied", Page.Results)
    End Sub

End Class

''' <summary>
''' A separate fixture starts a second server whose web.config sets PassiveNode to True.
''' </summary>
Public Class PassiveNodeTests
    Implements IClassFixture(Of PassiveNodeSite)

    Private ReadOnly Page As Browser

    Public Sub New(ByVal Site As PassiveNodeSite)
        Page = New Browser(Site)
    End Sub

    <Fact>
    Public Sub OnAPassiveNodeSaveIsDisabled()
        Page.Open("1")
        ' The button is rendered with the disabled classes instead of being left out.
        Assert.Contains("id=""SaveButton"" class=""aspNetDisabled stLink2_Disabled""", Page.Html)
    End Sub
End Class
