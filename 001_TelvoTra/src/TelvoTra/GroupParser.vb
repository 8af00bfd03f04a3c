Namespace TelvoTra

    ''' <summary>
    ''' Reads the group ids a user row holds as comma-separated text ("0,4,9"), the form Data.Ids
    ''' writes.
    ''' </summary>
    Public NotInheritable Class GroupParser

        ''' <summary>
        ''' Entries that are not numbers are skipped, logged and handed back in sInvalid.
        ''' </summary>
        Public Shared Function GetUserGroupIds(ByVal nUserId As Integer, ByVal sGroups As String, ByRef sInvalid As String) As List(Of Integer)
            Dim ids As New List(Of Integer)
            sInvalid = String.Empty
            For Each sEntry As String In sGroups.Split(","c)
                Dim nId As Integer
                If Integer.TryParse(sEntry.Trim(), nId) Then
                    ids.Add(nId)
                ElseIf sEntry.Trim().Length > 0 Then
                    sInvalid &= sEntry.Trim()
                    AppLog2.Log.LogMessage(1, "User {0}: group id '{1}' is not a number", nUserId, sEntry)
                End If
            Next
            Return ids
        End Function

    End Class

End Namespace
