Namespace TelvoTra

    ''' <summary>
    ''' The descriptive data of a document, read from its first page.
    ''' </summary>
    Public Class MetaData
        Public Property Name() As String = String.Empty
    End Class

End Namespace
