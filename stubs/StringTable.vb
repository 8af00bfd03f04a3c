' STAND-IN: the product's hidden string table. Its texts are not in this repository and are
' not decoded here; every key answers with its own number in brackets, which reveals nothing.
' Whatever needs the real text (SQL, file and export names, XML names) stays blocked.
Public NotInheritable Class StringTable
    Public Shared Function GetString(ByVal key As Integer) As String
        Return "[" & key.ToString() & "]"
    End Function

    Public Shared Function fpr(ByVal key As Integer) As String
        Return GetString(key)
    End Function
End Class
