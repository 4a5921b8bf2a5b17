Namespace Passwordstate

    Public Class SecurityAdmin

        ' True when the signed-in user holds that security administrator role.
        Public Shared Function QueryIfSecurityAdminRole(ByVal RoleName As String) As Boolean
            ' Common.QuerySessionStatus fills UserID from appSettings. The data file is read again
            ' on each call, so a role changed on disk counts from the next check.
            Dim UserID As String = HttpContext.Current.Session("UserID")

            For Each dr As DataRow In Common.ReadData().Tables("SecurityAdminRoles").Rows
                If dr("UserID").ToString = UserID AndAlso dr("Role").ToString = RoleName Then
                    Return True
                End If
            Next

            Return False
        End Function

    End Class

End Namespace
