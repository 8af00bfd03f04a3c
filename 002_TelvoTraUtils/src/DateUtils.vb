' Accepts only an eight-character string whose year, month and day parts parse as integers with
' year above 0, month below 13 and day below 32; only these ranges are tested, and Nothing or any
' other length gives False.
Imports System.Security.Cryptography
Public Class DateUtils

    Public Shared Function IsValidISODate(ByVal sISODate As String) As Boolean
        Dim bResult As Boolean = False
        Try
            ' Format like JJJJMMTT
            Dim nYear, nMonth, nDay As Integer
            If ((sISODate.Length = 8) AndAlso _
                (Integer.TryParse(sISODate.Substring(0, 4), nYear)) AndAlso _
                (nYear > 0) AndAlso _
                (Integer.TryParse(sISODate.Substring(4, 2), nMonth)) AndAlso _
                (nMonth < 13) AndAlso _
                (Integer.TryParse(sISODate.Substring(6, 2), nDay)) AndAlso _
                (nDay < 32)) Then
                Return True
            End If

        Catch ex As Exception

        End Try
        Return False
    End Function
End Class
