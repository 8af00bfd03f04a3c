Public Class TextRunMergerTests
    ' A toolkit page-text line: font, colour, size, the box's 8 coordinates, text.
    Private Shared Function Piece(ByVal left As Integer, ByVal right As Integer, ByVal top As Integer, ByVal text As String) As String
        Return String.Format("""Helvetica"",0,10,{0},{1},{2},{1},{2},{3},{0},{3},""{4}""", left, top - 10, right, top, text)
    End Function

    <Fact>
    Public Sub MergesPiecesThatFollowOnOneLineIntoRuns()
        Dim lines As String = String.Join(StringTable.fpr(1630940243),
            Piece(100, 115, 700, "Hel"), Piece(115, 125, 700, "lo"), Piece(400, 430, 700, "World"), Piece(100, 130, 680, "Next"))
        Dim engine As New hv.OcrEngine("toolkit")
        Dim merger As New TextRunMerger()

        ' Three runs, each written in the hidden row format.
        Assert.Equal(String.Concat(Enumerable.Repeat(StringTable.fpr(1630940487), 3)), merger.MergeTextRuns(lines, engine))

        merger.SetCancelled(True)
        Assert.Equal(String.Empty, merger.MergeTextRuns(lines, engine))
    End Sub
End Class
