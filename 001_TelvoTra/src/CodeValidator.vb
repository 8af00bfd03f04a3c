''' <summary>
''' IsValidCode returns True only for non-empty text whose upper-cased characters are all ASCII
''' letters or digits, so "ab3" passes and "a-b" fails; empty or null input returns False, since the
''' exception on null is swallowed.
''' </summary>
Friend NotInheritable Class CodeValidator

    Public Sub New()

    End Sub

    Public Shared Function IsValidCode(ByVal str As String) As Boolean
        Try
            If str.Length > 0 Then
                str = str.ToUpper()

                For Each c As Char In str
                    If Not "QWERTYUIOPASDFGHJKLZXCVBNM1234567890".Contains(c) Then
                        Return False
                    End If
                Next
                Return True
            End If

        Catch

        End Try
        Return False
    End Function
End Class
