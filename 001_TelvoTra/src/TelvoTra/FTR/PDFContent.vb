' Keeps a document as a list of OCRContent pages and stores it as an Int32 page count followed by
' each page in OCRContent's word format on the same stream. Gzip, when requested, wraps the whole
' stream rather than each page. Pages are added from recorded-word strings and read back through
' OCRContent's stream constructor.
Imports System.IO.Compression

Namespace TelvoTra.FTR
<Serializable()> _
Friend NotInheritable Class PDFContent
    Private m_pageContent As System.Collections.Generic.List(Of OCRContent)
    ''' <summary>
    ''' When zip is True, disposing the gzip stream also closes the stream passed in.
    ''' </summary>
    Public Sub New(ByVal s As System.IO.Stream, ByVal zip As Boolean)
        If zip Then
            Using zfs As New IO.Compression.GZipStream(s, CompressionMode.Decompress)
                Load(zfs)
            End Using
        Else
            Load(s)
        End If
    End Sub

    Public Sub New()
        m_pageContent = New System.Collections.Generic.List(Of OCRContent)

    End Sub
    Public Function GetPages() As System.Collections.Generic.List(Of OCRContent)
        Return m_pageContent
    End Function

    ''' <summary>
    ''' Parses a recorded-word string into a new page; the list exists only when the parameterless
    ''' constructor was used.
    ''' </summary>
    Public Sub AddPage(ByVal s As String)

        m_pageContent.Add(New OCRContent(s))
    End Sub

    Private Sub Save(ByVal s As System.IO.Stream)
        Dim sw As New IO.BinaryWriter(s)

        sw.Write(m_pageContent.Count)

        For i As Integer = 0 To m_pageContent.Count - 1
            m_pageContent(i).SaveToStream(s)
        Next
    End Sub

    Private Sub Load(ByVal s As System.IO.Stream)
        Dim sr As New IO.BinaryReader(s)

        Dim count As Integer = sr.ReadInt32

        m_pageContent = New System.Collections.Generic.List(Of OCRContent)
        For i As Integer = 0 To count - 1
            ' Each page reads its own records from the current stream position, so pages must
            ' follow one another in the order Save wrote them.
            m_pageContent.Add(New OCRContent(s))
        Next

    End Sub
    Friend Sub SaveToStream(ByVal s As System.IO.Stream, ByVal zip As Boolean)
        If zip Then
            Using zfs As New IO.Compression.GZipStream(s, CompressionMode.Compress)
                Save(zfs)
                zfs.Close()
            End Using
        Else
            Save(s)
        End If
    End Sub
    Friend Sub SaveToFile(ByVal sFile As String, ByVal zip As Boolean)
        ' FileMode.Create replaces any existing file.
        Using fs As New IO.FileStream(sFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            SaveToStream(fs, zip)
            fs.Close()
        End Using

    End Sub
    Friend Shared Function LoadFromFile(ByVal sFile As String, ByVal bZip As Boolean) As PDFContent
        Dim rps As PDFContent = Nothing

        Using fs As New IO.FileStream(sFile, IO.FileMode.Open)
            rps = New PDFContent(fs, bZip)
            fs.Close()
        End Using

        Return rps

    End Function
    Friend Shared Function FromStream(ByVal s As System.IO.Stream, ByVal zipped As Boolean) As PDFContent

        Return New PDFContent(s, zipped)
    End Function
End Class
End Namespace
