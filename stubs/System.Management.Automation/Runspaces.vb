' Stand-in for System.Management.Automation, with only what the page calls. A pipeline is handed to
' PowerShell itself: Invoke runs its commands as one pipeline in `pwsh -NoProfile -NonInteractive`
' (pwsh found on PATH) and returns what it writes; a terminating error raises an exception with
' PowerShell's message, as it does in a runspace.
Namespace System.Management.Automation

    Public Class PSObject
        Public Sub New(ByVal obj As Object)
            BaseObject = obj
        End Sub

        Public ReadOnly Property BaseObject As Object
    End Class

End Namespace

Namespace System.Management.Automation.Runspaces

    Public Class RunspaceFactory
        Public Shared Function CreateRunspace() As Runspace
            Return New Runspace
        End Function
    End Class

    Public Class Runspace
        Implements IDisposable

        Public Sub Open()
        End Sub

        Public Function CreatePipeline() As Pipeline
            Return New Pipeline
        End Function

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class CommandCollection
        Friend ReadOnly Parts As New List(Of String)

        Public Sub AddScript(ByVal scriptContents As String)
            ' The information stream (Write-Host) is dropped, as a runspace without a host drops it.
            Parts.Add("& {" & vbLf & scriptContents & vbLf & "} 6>$null")
        End Sub

        Public Sub Add(ByVal command As String)
            Parts.Add(command)
        End Sub
    End Class

    Public Class Pipeline
        Public ReadOnly Property Commands As New CommandCollection

        Public Function Invoke() As Collection(Of PSObject)
            Dim code As String = "try { [Console]::Out.Write((" & String.Join(" | ", Commands.Parts) & ")) }" & vbLf &
                "catch { [Console]::Out.Write($_.Exception.Message); exit 1 }"
            Dim info As New Diagnostics.ProcessStartInfo("pwsh", "-NoProfile -NonInteractive -EncodedCommand " &
                Convert.ToBase64String(Text.Encoding.Unicode.GetBytes(code)))
            info.UseShellExecute = False
            info.RedirectStandardOutput = True
            info.StandardOutputEncoding = Text.Encoding.UTF8

            Using pwsh As Diagnostics.Process = Diagnostics.Process.Start(info)
                Dim output As String = pwsh.StandardOutput.ReadToEnd()
                pwsh.WaitForExit()
                If pwsh.ExitCode <> 0 Then Throw New Exception(output)
                Return New Collection(Of PSObject) From {New PSObject(output)}
            End Using
        End Function
    End Class

End Namespace
