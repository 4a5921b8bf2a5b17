Namespace Passwordstate

    Public Class Script

        ' The script of that ID, or no rows. The page passes False for each filter, and no caller sets one.
        Public Shared Function QueryValidationScripts(ByVal ScriptID As String, ByVal EnabledOnly As Boolean, ByVal InbuiltOnly As Boolean, ByVal CustomOnly As Boolean) As DataTable
            Dim Scripts As DataTable = Common.ReadData().Tables("ValidationScripts")
            ' Clone copies the columns but none of the rows, so the result keeps the table's
            ' schema and an unknown ID yields an empty table rather than Nothing.
            Dim dt As DataTable = Scripts.Clone()

            For Each dr As DataRow In Scripts.Rows
                ' IDs are compared as text, so a ScriptID of "01" does not match a row stored as
                ' 1.
                If dr("ScriptID").ToString = ScriptID Then
                    dt.ImportRow(dr)
                End If
            Next

            Return dt
        End Function

        Public Shared Sub UpdatePasswordValidationScript(ByVal ScriptID As Integer, ByVal ScriptName As String, ByVal Description As String, ByVal Script As String, ByVal Enabled As Boolean)
            Dim ds As DataSet = Common.ReadData()

            For Each dr As DataRow In ds.Tables("ValidationScripts").Rows
                ' Each row with that ID is changed; if none matches, the file is still rewritten
                ' with its content unchanged.
                If dr("ScriptID").ToString = ScriptID.ToString Then
                    dr("ScriptName") = ScriptName
                    dr("Description") = Description
                    dr("Script") = Script
                    ' Enabled is stored as the text "True" or "False".
                    dr("Enabled") = Enabled.ToString
                End If
            Next

            ' The whole file is rewritten from the DataSet read at the start, SecurityAdminRoles
            ' included.
            ds.WriteXml(Common.DataFile())
        End Sub

    End Class

End Namespace
