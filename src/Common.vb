Namespace Passwordstate

    Public Class Common

        ' Stand-in for the sign-in, which is not part of this project: a new session is signed in as the user
        ' that web.config's appSettings name, and takes the session values that the pages read from there.
        Public Shared Sub QuerySessionStatus(ByVal PagePath As String)
            Dim Session As SessionState.HttpSessionState = HttpContext.Current.Session

            If Session("UserID") Is Nothing Then
                For Each Name As String In {"UserID", "PassiveNode", "OpenTimeout", "OperationTimeout", "ODPNETFolder"}
                    Session(Name) = ConfigurationManager.AppSettings(Name)
                Next
            End If
        End Sub

        Public Shared Function ReturnCSSStyling() As String
            Return "<link href=""/css/site.css"" rel=""stylesheet"" type=""text/css"" />"
        End Function

        Public Shared Function GetCurrentDateTime() As DateTime
            Return DateTime.Now
        End Function

        ' The validation scripts and the security administrators' roles, in one DataSet XML file.
        Friend Shared Function DataFile() As String
            Return HttpContext.Current.Server.MapPath("~/App_Data/Data.xml")
        End Function

        Friend Shared Function ReadData() As DataSet
            Dim ds As New DataSet
            ds.ReadXml(DataFile())
            Return ds
        End Function

    End Class

End Namespace
