Imports System.Drawing
Imports TelvoTra.FTR

Public Class OCRContentTests
    ' Records of recorded words: hex x, y, width, height and the word.
    Friend Shared Function Words(ParamArray records As String()) As String
        Return String.Join(ContentMatcher.DATASTREAM_LINEBREAK_AS_STRING, records)
    End Function

    Private Shared ReadOnly Line As String = Words("30|40|20|A|Subtotal", "60|40|28|A|amount", "90|40|10|A|due", "A0|40|14|A|now",
                                                   "30|60|20|A|amount", "60|60|10|A|due")

    <Fact>
    Public Sub FindsBoxesOfAWordAndOfAPhrase()
        Dim page As New OCRContent(Line)
        Assert.Equal("Subtotal amount due now amount due ", page.GetText())

        ' A single word matches inside longer words, ignoring case.
        Assert.Equal({New Rectangle(&H30, &H40, &H20, &HA)}, page.FindRectangles("TOTAL").ToArray())
        ' A phrase gives one box per occurrence, from its first word's left to its last word's right.
        Assert.Equal({New Rectangle(&H60, &H40, &H40, &HA), New Rectangle(&H30, &H60, &H40, &HA)}, page.FindRectangles("amount due").ToArray())
        Assert.Empty(page.FindRectangles("due later"))
        ' The box of a longer phrase reaches its last word, however short that is.
        Dim dated As New OCRContent(Words("30|80|18|A|Paid", "50|80|10|A|by", "62|80|14|A|May", "78|80|6|A|1"))
        Assert.Equal({New Rectangle(&H30, &H80, &H4E, &HA)}, dated.FindRectangles("paid by May 1").ToArray())
        Assert.Empty(page.FindRectangles(""))
    End Sub

    <Fact>
    Public Sub SortsWordsByLineThenLeft()
        Dim page As New OCRContent(Words("50|42|10|A|b", "10|60|10|A|c", "10|40|10|A|a"))
        page.SortWords(OCRContent.WordInfoComparer.CompareModeEnum.CompareCoordinates, True)
        Assert.Equal({"a", "b", "c"}, page.GetWords().Select(Function(w) w.GetText()).ToArray())
    End Sub

    <Fact>
    Public Sub ReadsWordRecordsOfRawCoordinatesUpToTheFirstBadOne()
        Dim raw As New MemoryStream()
        Dim w As New BinaryWriter(raw)
        For Each r As Short() In {New Short() {1, 5, 10, 20, 30, 8}, New Short() {8, 5, 50, 20, 30, 8}, New Short() {40, 5, 0, 0, 0, 0}}
            For Each v As Short In r
                w.Write(v)
            Next
        Next
        ' Offsets count in the text with CRLF breaks, from 1; the third record lies past its end.
        Dim page As New OCRContent("Hello" & vbLf & "world", raw.ToArray())
        Assert.Equal("Hello" & vbCrLf & "world", page.GetText())
        Assert.Equal({"Hello", "world"}, page.GetWords().Select(Function(x) x.GetText()).ToArray())
        Assert.Equal(New Rectangle(50, 20, 30, 8), page.GetWords()(1).GetBounds())
    End Sub

    <Fact>
    Public Sub SavesAndLoadsPagesZipped()
        Dim content As New PDFContent()
        content.AddPage(Line)
        content.AddPage(Words("10|10|20|A|Invoice"))
        Dim file As String = Path.GetTempFileName()
        content.SaveToFile(file, True)

        Dim loaded As PDFContent = PDFContent.LoadFromFile(file, True)
        Assert.Equal(2, loaded.GetPages().Count)
        Assert.Equal(content.GetPages()(0).GetText(), loaded.GetPages()(0).GetText())
        Assert.Equal(content.GetPages()(0).FindRectangles("amount due"), loaded.GetPages()(0).FindRectangles("amount due"))
        Assert.Equal(New Rectangle(&H10, &H10, &H20, &HA), loaded.GetPages()(1).GetWords()(0).GetBounds())
        IO.File.Delete(file)
    End Sub
End Class
