Imports System.Management.Automation
Imports System.Text

Partial Class admin_powershellscripts_validation_testscript
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Holds the stored script text, filled only by PopulateFields, so that ShowHideFields can read
    ''' it. It is an ordinary instance field, so it is empty again on every postback.
    ''' </summary>
    Dim ScriptContents As String = ""

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' All setup runs on the first request only. Later postbacks keep the field values, the
        ' panel visibility and the button state through view state.
        If Page.IsPostBack = False Then
            Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)
            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            ' Passing True to Redirect ends the response at once, so users without the role never
            ' reach the population code below.
            If Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS PowerShell Scripts") = False Then
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            ' PopulateFields must run before ShowHideFields, because ShowHideFields decides which
            ' parameter panels to show from the ScriptContents value loaded here.
            PopulateFields()
            ShowHideFields()

            Hosts.Focus()

            ' On a passive node the page can still run scripts, but saving is turned off.
            ' SaveButton_Click checks the same session flag again on the server.
            If Session("PassiveNode") = True Then
                SaveButton.Enabled = False
                SaveButton.OnClientClick = Nothing
                SaveButton.CssClass = "stLink2_Disabled"
            End If
        End If
    End Sub

    Sub PopulateFields()
        ' Loads the script named by the ScriptID query string. The result is used to fill the
        ' name, the editor and ScriptContents, and to lock saving for inbuilt scripts.
        Dim dt As DataTable = Passwordstate.Script.QueryValidationScripts(Request.QueryString("ScriptID"), False, False, False)

        If dt.Rows.Count = 0 Then
            ' Records the page and method name in session before the record-not-found redirect.
            ' Redirect is called with False, so this request keeps running and ShowHideFields
            ' still runs on an empty ScriptContents.
            Session("FunctionCall") = "Page = " & Page.Request.Url.AbsolutePath & ", Method = " & System.Reflection.MethodBase.GetCurrentMethod().Name
            Response.Redirect("/error/recordnotfound.aspx", False)
        Else
            ' Every returned row writes to the same controls, so if there are several rows the
            ' last one wins.
            For Each dr As DataRow In dt.Rows
                ScriptName.Text = dr("ScriptName").ToString
                editor.InnerText = dr("Script").ToString
                ScriptContents = dr("Script").ToString

                ' Inbuilt scripts open read-only: a message is shown and the save button is
                ' disabled and restyled. SaveButton_Click repeats this check against the database.
                If dr("Inbuilt").ToString = "True" Then
                    PermissionLabel.Text = "You cannot make changes to Inbuilt scripts"
                    PermissionLabel.Visible = True
                    SaveButton.Enabled = False
                    SaveButton.OnClientClick = Nothing
                    SaveButton.CssClass = "stLink2_Disabled"
                End If
            Next
        End If

        dt.Dispose()
    End Sub

    ''' <summary>
    ''' Shows one input panel for each parameter name found in the script, using a case-insensitive
    ''' substring test on the lowered text. It also counts the visible panels so the Hosts box can
    ''' be sized to match.
    ''' </summary>
    Sub ShowHideFields()

        ' Starts at 1, and each visible panel adds 1. For example, a script that contains "-Title"
        ' and "-Port" ends with MaxRows = 3, so Hosts gets 5 rows.
        Dim MaxRows As Integer = 1

        If ScriptContents.ToLower.Contains("-title") Then
            TitleDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            TitleDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-url") Then
            URLDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            URLDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-instancename") Then
            InstanceNameDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            InstanceNameDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-port") Then
            PortDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            PortDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-fqdn") Then
            FQDNDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            FQDNDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-sqlport") Then
            SQLPortDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            SQLPortDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-username") Then
            UsernameDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            UsernameDiv.Visible = False
        End If

        ' "-loginid" takes priority over the generic name and reuses GenericField1 with a
        ' different label. The second test removes "-genericfield10" first, because that text
        ' would otherwise match "-genericfield1". For example, a script with only
        ' "-GenericField10" hides GenericField1Div and shows GenericField10Div.
        If ScriptContents.ToLower.Contains("-loginid") Then
            GenericField1Div.Visible = True
            GenericField1Label.Text = "LoginID"
            MaxRows = MaxRows + 1
        ElseIf ScriptContents.ToLower.Replace("-genericfield10", "").Contains("-genericfield1") Then
            GenericField1Div.Visible = True
            GenericField1Label.Text = "Generic Field 1"
            MaxRows = MaxRows + 1
        Else
            GenericField1Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield2") Then
            GenericField2Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField2Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield3") Then
            GenericField3Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField3Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield4") Then
            GenericField4Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField4Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield5") Then
            GenericField5Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField5Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield6") Then
            GenericField6Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField6Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield7") Then
            GenericField7Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField7Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield8") Then
            GenericField8Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField8Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-genericfield9") Then
            GenericField9Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField9Div.Visible = False
        End If

        ' This test needs no special handling, since "-genericfield1" alone never contains
        ' "-genericfield10".
        If ScriptContents.ToLower.Contains("-genericfield10") Then
            GenericField10Div.Visible = True
            MaxRows = MaxRows + 1
        Else
            GenericField10Div.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-currentpassword") Then
            CurrentPasswordDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            CurrentPasswordDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-complusname") Then
            COMPlusNameDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            COMPlusNameDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-applicationpoolname") Then
            ApplicationPoolNameDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            ApplicationPoolNameDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-servicename") Then
            ServiceNameDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            ServiceNameDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-taskname") Then
            TaskNameDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            TaskNameDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-operatingsystem") Then
            OperatingSystemDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            OperatingSystemDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-dependencies") Then
            DependenciesDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            DependenciesDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-privilegedaccountusername") Then
            PrivilegedAccountUserNameDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            PrivilegedAccountUserNameDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-privilegedaccountpassword") Then
            PrivilegedAccountPasswordDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            PrivilegedAccountPasswordDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-keytype") Then
            KeyTypeDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            KeyTypeDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-privilegedaccountpassphrase") Then
            PrivilegedAccountPassPhraseDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            PrivilegedAccountPassPhraseDiv.Visible = False
        End If

        If ScriptContents.ToLower.Contains("-privilegedaccountprivatekey") Then
            PrivilegedAccountPrivKeyDiv.Visible = True
            MaxRows = MaxRows + 1
        Else
            PrivilegedAccountPrivKeyDiv.Visible = False
        End If

        ' Adds two extra rows to the Hosts text box on top of the count of visible panels.
        Hosts.Rows = MaxRows + 2

    End Sub

    Protected Sub SaveButton_Click(sender As Object, e As System.EventArgs) Handles SaveButton.Click

        ' Repeats the role check on the postback itself, because the check in Page_Load runs only
        ' on the first request.
        If Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS PowerShell Scripts") = False Then
            Response.Redirect("/error/nonsecurityadmin.aspx", True)
        End If

        ' Exits with no message, matching the disabled button that Page_Load shows on passive
        ' nodes.
        If Session("PassiveNode") = True Then
            Exit Sub
        End If

        Dim Inbuilt As Boolean = False
        ' Reads the inbuilt flag from the database again instead of relying on the disabled
        ' button, so a postback on an inbuilt script is still refused.
        Dim dt As DataTable = Passwordstate.Script.QueryValidationScripts(Request.QueryString("ScriptID"), False, False, False)
        For Each dr As DataRow In dt.Rows
            If dr("Inbuilt").ToString = "True" Then
                Inbuilt = True
            End If
        Next
        dt.Dispose()

        If Inbuilt Then
            PermissionLabel.Text = "You cannot make changes to Inbuilt scripts"
            PermissionLabel.Visible = True
            Exit Sub
        End If

        ' Saves the text from HiddenScript rather than from the editor element. CInt throws if
        ' ScriptID is missing or not numeric.
        Passwordstate.Script.UpdatePasswordValidationScript(CInt(Request.QueryString("ScriptID")), ScriptName.Text, "", HiddenScript.InnerText, True)

        ' Runs the client-side CloseWindow function with a confirmation message once the partial
        ' postback completes.
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "OpenWindow", "CloseWindow('Reset Script Successfully Saved');", True)

    End Sub

    Protected Sub RunScriptButton_Click(sender As Object, e As System.EventArgs) Handles RunScriptButton.Click
        ' Clears earlier output, so each run shows only its own results.
        Results.Text = ""

        If Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS PowerShell Scripts") = False Then
            Response.Redirect("/error/nonsecurityadmin.aspx", True)
        End If

        ' The Active Directory validation script is matched by its exact name and runs once with
        ' an empty host. Any entries in Hosts are ignored for it.
        If ScriptName.Text = "Validate Password for Active Directory Account" Then
            Dim Contents As String = ReplaceScriptVariables(HiddenScript.InnerText, "")
            Results.Text = Results.Text & "Executing for 'Active Directory Account' validation at " & Passwordstate.Common.GetCurrentDateTime.ToString & "." & vbCr

            Results.Text = Results.Text & RunPowerShellScript(Contents)
        ElseIf Hosts.Text <> "" Then
            ' Removes carriage returns and then splits on line feeds, so both CRLF and LF input
            ' work. For example, "srv1\r\n\r\nsrv2" becomes "srv1", "", "srv2", and the blank
            ' entry is skipped, giving two runs.
            Dim Lines As String() = Hosts.Text.Replace(ControlChars.Cr, "").Split(ControlChars.Lf)

            For Each Line As String In Lines
                If Line <> "" Then
                    ' Substitution is done again for each host, so the same panel values are
                    ' reused and only [HostName] changes between runs.
                    Dim Contents As String = ReplaceScriptVariables(HiddenScript.InnerText, Line)
                    Results.Text = Results.Text & "Executing for Host '" & Line & "' at " & Passwordstate.Common.GetCurrentDateTime.ToString & "." & vbCr

                    Results.Text = Results.Text & RunPowerShellScript(Contents)
                End If
            Next
        Else
            ' With no hosts entered, the script runs once and [HostName] becomes an empty string.
            Dim Contents As String = ReplaceScriptVariables(HiddenScript.InnerText, "")
            Results.Text = Results.Text & "Executing script at " & Passwordstate.Common.GetCurrentDateTime.ToString & "." & vbCr

            Results.Text = Results.Text & RunPowerShellScript(Contents)
        End If

        ' Hides the client-side loading image once the run finishes, whichever of the three
        ' branches was taken.
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "myJavaScript", "hideLoadingImage();", True)

    End Sub

    ''' <summary>
    ''' Runs the text in a new local runspace and returns its output as one string. If an exception
    ''' is thrown while the runspace is created, opened or invoked, only the exception message is
    ''' returned, and any output gathered before it is lost.
    ''' </summary>
    Public Function RunPowerShellScript(ByVal scriptText As String) As String
        Dim sbOutput As New StringBuilder

        Try
            ' create a new hosted Runspace using the default RunspaceConfiguration
            Using runspace As Runspaces.Runspace = Runspaces.RunspaceFactory.CreateRunspace
                runspace.Open()

                Dim pipeline As Runspaces.Pipeline = runspace.CreatePipeline
                ' The whole script becomes the first command, and Out-String is piped after it.
                ' The objects the script emits are therefore formatted as text before they reach
                ' this code.
                pipeline.Commands.AddScript(scriptText)

                ' Add the commands we want to execute. Add ‘Out-String’ because we want a "stringified" version of the output
                pipeline.Commands.Add("Out-String")

                ' Invoke blocks until the script finishes. Records written to the pipeline's error
                ' stream are not read here, so only output objects and thrown exceptions reach the
                ' caller.
                Dim psResults As System.Collections.ObjectModel.Collection(Of Management.Automation.PSObject) = pipeline.Invoke()

                runspace.Close()

                For Each obj As Management.Automation.PSObject In psResults
                    ' AppendLine plus the added vbCrLf leaves a blank line after each output
                    ' object.
                    sbOutput.AppendLine(obj.BaseObject.ToString() + vbCrLf)
                Next
            End Using
        Catch ex As Exception
            Return ex.Message
        End Try

        Return sbOutput.ToString

    End Function

    ''' <summary>
    ''' Counts the line feeds and adds one. For example, "a\nb\n" gives 3, and an empty string gives
    ''' 1.
    ''' </summary>
    Private Function LineCount(ByVal strInput As String) As Long

        Dim objRegEx As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(vbLf, System.Text.RegularExpressions.RegexOptions.Multiline)
        Dim objMatches As System.Text.RegularExpressions.MatchCollection = objRegEx.Matches(strInput)

        Return objMatches.Count + 1

    End Function

    ''' <summary>
    ''' Fills bracketed placeholders in the script with the hostname, the panel values, session
    ''' settings and the application's bin path. Replacement is plain text substitution, and tokens
    ''' with no matching case here stay in the script unchanged.
    ''' </summary>
    Function ReplaceScriptVariables(ByVal Script As String, ByVal HostName As String) As String
        Dim ResultScript As String = Script

        ResultScript = Replace(ResultScript, "[HostName]", HostName)
        ResultScript = Replace(ResultScript, "[SQLInstanceName]", Me.InstanceName.Text)
        ResultScript = Replace(ResultScript, "[ServiceName]", Me.ServiceName.Text)
        ResultScript = Replace(ResultScript, "[DatabasePort]", Me.SQLPort.Text)
        ResultScript = Replace(ResultScript, "[RemoteConnectionPort]", Me.Port.Text)
        ResultScript = Replace(ResultScript, "[Title]", Me.Title.Text)
        ResultScript = Replace(ResultScript, "[URL]", Me.URL.Text)
        ResultScript = Replace(ResultScript, "[FQDN]", Me.FQDN.Text)
        ResultScript = Replace(ResultScript, "[GenericField1]", Me.GenericField1.Text)
        ResultScript = Replace(ResultScript, "[GenericField2]", Me.GenericField2.Text)
        ResultScript = Replace(ResultScript, "[GenericField3]", Me.GenericField3.Text)
        ResultScript = Replace(ResultScript, "[GenericField4]", Me.GenericField4.Text)
        ResultScript = Replace(ResultScript, "[GenericField5]", Me.GenericField5.Text)
        ResultScript = Replace(ResultScript, "[GenericField6]", Me.GenericField6.Text)
        ResultScript = Replace(ResultScript, "[GenericField7]", Me.GenericField7.Text)
        ResultScript = Replace(ResultScript, "[GenericField8]", Me.GenericField8.Text)
        ResultScript = Replace(ResultScript, "[GenericField9]", Me.GenericField9.Text)
        ResultScript = Replace(ResultScript, "[GenericField10]", Me.GenericField10.Text)

        ' Only the first visible panel in the order service, application pool, task, COM+ fills
        ' [DependencyName], because that replacement removes every token. If none of these panels
        ' is visible, the token is left in place.
        If ServiceNameDiv.Visible Then
            ' Each single quote is doubled, the escape for a quote inside a PowerShell
            ' single-quoted string. For example, O'Neil becomes O''Neil. The hostname and the
            ' generic fields above are inserted without this change.
            ResultScript = Replace(ResultScript, "[DependencyName]", Me.ServiceName.Text.Replace("'", "''"))
        End If

        If ApplicationPoolNameDiv.Visible Then
            ResultScript = Replace(ResultScript, "[DependencyName]", Me.ApplicationPoolName.Text.Replace("'", "''"))
        End If

        If TaskNameDiv.Visible Then
            ResultScript = Replace(ResultScript, "[DependencyName]", Me.TaskName.Text.Replace("'", "''"))
        End If

        If COMPlusNameDiv.Visible Then
            ResultScript = Replace(ResultScript, "[DependencyName]", Me.COMPlusName.Text.Replace("'", "''"))
        End If

        ' Request.PhysicalApplicationPath ends with a backslash, so appending "bin" gives the
        ' application's bin folder.
        ResultScript = Replace(ResultScript, "[PasswordstateBinFolderPath]", Request.PhysicalApplicationPath & "bin")
        ResultScript = Replace(ResultScript, "[OperatingSystem]", OperatingSystems.SelectedValue)

        ResultScript = Replace(ResultScript, "[PrivilegedAccountUserName]", Me.PrivilegedAccountUserName.Text.Replace("'", "''"))
        ResultScript = Replace(ResultScript, "[PrivilegedAccountPassword]", Me.PrivilegedAccountPassword.Text.Replace("'", "''"))

        ResultScript = Replace(ResultScript, "[KeyType]", KeyType.SelectedValue)
        ResultScript = Replace(ResultScript, "[PrivilegedAccountPassPhrase]", Me.PassPhrase.Text.Replace("'", "''"))
        ResultScript = Replace(ResultScript, "[PrivilegedAccountPrivateKey]", Me.PrivateKey.Text.Replace("'", "''"))

        ResultScript = Replace(ResultScript, "[UserName]", Me.Username.Text.Replace("'", "''"))
        ResultScript = Replace(ResultScript, "[CurrentPassword]", Me.CurrentPassword.Text.Replace("'", "''"))
        ResultScript = Replace(ResultScript, "[ChilkatLicenseKey]", "CHILKAT_LICENSE_KEY_PLACEHOLDER")
        ' The timeout and folder values come from session rather than from page controls.
        ResultScript = Replace(ResultScript, "[OpenTimeout]", System.Web.HttpContext.Current.Session("OpenTimeout"))
        ResultScript = Replace(ResultScript, "[OperationTimeout]", System.Web.HttpContext.Current.Session("OperationTimeout"))
        ResultScript = Replace(ResultScript, "[ODPNETFolder]", System.Web.HttpContext.Current.Session("ODPNETFolder"))

        Return ResultScript
    End Function

    Protected Sub ClearResultsButton_Click(sender As Object, e As EventArgs) Handles ClearResultsButton.Click
        ' Resets the output box to its idle message and does not run anything.
        Results.Text = "Waiting for script to be run..."
    End Sub

End Class
