' Holds one page of recognized words, each with its text, its start index in the page text and its
' bounding rectangle, and finds the rectangles that cover a searched phrase. Words come from a
' packed byte array of Int16 records indexed into a given text, from a recorded-word string parsed
' through ContentMatcher, or from a binary stream in the WriteWords format. The string and stream
' paths rebuild the page text by joining the words with ContentMatcher.WORD_SPLITTER, so every
' offset points into that rebuilt text. FindRectangles depends on those offsets and sorts the
' shared word list in place, which changes the order that GetWords returns.
Namespace TelvoTra.FTR
<Serializable()> _
Friend NotInheritable Class OCRContent
    <Serializable()> _
    Friend NotInheritable Class WordInfo
        Public Function GetText() As String
            Return _Text
        End Function
        Public Sub SetText(ByVal value As String)
            _Text = value
        End Sub
        Private _Text As String
        Public Function GetOffset() As Integer
            Return _Offset
        End Function
        Public Sub SetOffset(ByVal value As Integer)
            _Offset = value
        End Sub
        Private _Offset As Integer
        Public Function GetBounds() As Rectangle
            Return _Bounds
        End Function
        Public Sub SetBounds(ByVal value As Rectangle)
            _Bounds = value
        End Sub
        Private _Bounds As Rectangle
    End Class

    ''' <summary>
    ''' Orders words by offset, by text or by reading position, and reverses the order when
    ''' ascending is False.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class WordInfoComparer
        Implements System.Collections.Generic.IComparer(Of WordInfo)
        Enum CompareModeEnum
            CompareText
            CompareCoordinates
            CompareOffsets
        End Enum

        Public Sub New(ByVal compareMode As CompareModeEnum, ByVal ascending As Boolean)
            Me.SetCompareMode(compareMode)
            Me.SetAscending(ascending)
        End Sub
        Public Sub New(ByVal compareMode As CompareModeEnum)
            Me.SetCompareMode(compareMode)
            Me.SetAscending(True)
        End Sub
        Public Sub New()
            Me.SetCompareMode(CompareModeEnum.CompareCoordinates)
            Me.SetAscending(True)
        End Sub

        Public Function GetCompareMode() As CompareModeEnum
            Return _CompareMode
        End Function
        Public Sub SetCompareMode(ByVal value As CompareModeEnum)
            _CompareMode = value
        End Sub
        Private _CompareMode As CompareModeEnum

        Public Function GetAscending() As Boolean
            Return _Ascending
        End Function
        Public Sub SetAscending(ByVal value As Boolean)
            _Ascending = value
        End Sub

        Private _Ascending As Boolean

        ''' <summary>
        ''' Each mode returns a signed difference rather than just -1, 0 or 1, and the descending
        ''' flag only flips its sign.
        ''' </summary>
        Public Function Compare(ByVal x As WordInfo, ByVal y As WordInfo) As Integer Implements System.Collections.Generic.IComparer(Of WordInfo).Compare
            Dim result As Integer
            Select Case Me.GetCompareMode()
                Case CompareModeEnum.CompareOffsets
                    result = x.GetOffset() - y.GetOffset()
                    Exit Select
                Case CompareModeEnum.CompareText
                    ' Uses String.CompareTo, which compares by the current culture, so a word with
                    ' Nothing as text on the x side throws here.
                    result = x.GetText().CompareTo(y.GetText())
                    Exit Select
                Case CompareModeEnum.CompareCoordinates
                    Dim dY As Integer = x.GetBounds().Location.Y - y.GetBounds().Location.Y
                    ' Two words count as one line when their tops differ by less than a quarter of
                    ' their summed heights; with heights 10 and 11, (10 + 11) / 4 = 5.25 rounds to
                    ' 5, so a dY of 4 compares X and a dY of 5 compares Y.
                    Dim szAverage As Integer = Convert.ToInt32((x.GetBounds().Size.Height + y.GetBounds().Size.Height) / 4)

                    If Math.Abs(dY) < szAverage Then
                        result = x.GetBounds().Location.X - y.GetBounds().Location.X
                    Else
                        result = dY
                    End If
                    Exit Select
            End Select
            If Not GetAscending() Then
                result = -result
            End If
            Return result

        End Function


    End Class

    ''' <summary>
    ''' The list shared by every method; SortWords and FindRectangles reorder it in place.
    ''' </summary>
    Private m_words As System.Collections.Generic.List(Of WordInfo)
    ''' <summary>
    ''' Set only by the byte-array constructor; the string constructor stores an empty array and the
    ''' stream constructor leaves it Nothing.
    ''' </summary>
    Private m_btRawCoordinateInfo As Byte()     'Raw coordinate info
    Private m_sText As String                  'The text to filter on

    ''' <summary>
    ''' Reads the word records through ReadWords, which also rebuilds the page text from them.
    ''' </summary>
    Public Sub New(ByVal s As IO.Stream)
        Load(s)
    End Sub
    Public Sub New(ByVal sText As String, ByVal btRawCoordinates As Byte())
        m_btRawCoordinateInfo = btRawCoordinates
        ' Every line break becomes CrLf, so "a" Cr "b" Lf "c" turns into "a" CrLf "b" CrLf "c";
        ' the record offsets below index this normalized text.
        sText = sText.Replace(vbCrLf, vbLf)
        sText = sText.Replace(ControlChars.Cr, ControlChars.Lf)
        sText = sText.Replace(vbLf, vbCrLf)
        m_sText = sText
        m_words = New List(Of WordInfo)
        Using s As New System.IO.MemoryStream(btRawCoordinates)
            'first, get # of words
            Dim iItemCount As Integer = System.Convert.ToInt32(s.Length / 12)
            Dim iIndex As Integer = 0

            Using sr As New IO.BinaryReader(s)
                ' The Try wraps the whole loop, so the first failing record ends reading and the
                ' words added before it stay in the list.
                Try
                    For iIndex = 0 To iItemCount - 1
                        Dim info As New WordInfo

                        Dim offset As Integer = sr.ReadInt16
                        Dim iLen As Integer = sr.ReadInt16

                        info.SetBounds(New Rectangle(sr.ReadInt16, sr.ReadInt16, sr.ReadInt16, sr.ReadInt16))
                        ' Converts the stored 1-based offset to zero-based; a stored 0 gives -1
                        ' and makes the Substring call below throw.
                        info.SetOffset(offset - 1)
                        info.SetText(sText.Substring(offset - 1, iLen))

                        m_words.Add(info)
                    Next

                Catch ex As Exception
                    ' Logs the failing record and its byte position, for example record 3 at byte
                    ' 36.
                    AppLog2.Log.LogMessage(1, "Can't process coordinates for word #{0}, position {1}: {2}", iIndex, iIndex * 12, ex)
                End Try

            End Using
        End Using


    End Sub
    Public Sub New(ByVal sText As String)
        m_words = New List(Of WordInfo)()
        m_sText = String.Empty
        m_btRawCoordinateInfo = New Byte() {}

        ' RemoveEmptyEntries skips empty records, such as those produced by a trailing line break.
        Dim records As String() = sText.Split(New String() {ContentMatcher.DATASTREAM_LINEBREAK_AS_STRING}, StringSplitOptions.RemoveEmptyEntries)


        For Each item As String In records
            Dim sRecordedWord As String = ContentMatcher.GetRecordedWord(item)
            ' Fields 0 to 3 hold hex X, Y, width and height and field 4 the word; the limit of 12
            ' keeps any further splitters inside the last field, and a record with fewer than five
            ' fields throws out of this constructor.
            Dim sCoordinates() As String = sRecordedWord.Split(New String() {ContentMatcher.RECORDING_SPLITTER}, 12, StringSplitOptions.None)
            Dim addToWordTable As New WordInfo
            ' The offset is the text length before the word is appended, so with a one-character
            ' splitter the words "ab" and "cd" get offsets 0 and 3.
            addToWordTable.SetOffset(m_sText.Length)
            addToWordTable.SetText(sCoordinates(4))
            m_sText += (addToWordTable.GetText() & ContentMatcher.WORD_SPLITTER)
            addToWordTable.SetBounds(New Rectangle(ContentMatcher.Dehexify(sCoordinates(0)), _
                                                   ContentMatcher.Dehexify(sCoordinates(1)), _
                                                   ContentMatcher.Dehexify(sCoordinates(2)), _
                                                   ContentMatcher.Dehexify(sCoordinates(3))))
            m_words.Add(addToWordTable)
        Next

    End Sub

    Public Function GetText() As String
        Return m_sText
    End Function
    Public Function GetRawCoordinateInfo() As Byte()
        Return m_btRawCoordinateInfo
    End Function

    Public Function GetWords() As System.Collections.Generic.List(Of WordInfo)
        Return m_words
    End Function

    ''' <summary>
    ''' Returns one rectangle per matched word, or per matched phrase occurrence and line, or an
    ''' empty list when the phrase is empty or not found.
    ''' </summary>
    Public Function FindRectangles(ByVal words As String) As System.Collections.Generic.List(Of Rectangle)

        Dim tsString As String
        Dim result As System.Collections.Generic.List(Of Rectangle)
        Dim iStart As Integer
        Dim iCurStart, iCurEnd As Integer

        result = New System.Collections.Generic.List(Of Rectangle)

        If words.Length <= 0 Then
            Return result
        End If

        tsString = GetText()
        ' The first match, ignoring case under the current culture, decides the branch below.
        iStart = tsString.IndexOf(words, 0, StringComparison.CurrentCultureIgnoreCase)

        If iStart > -1 AndAlso Not words.Contains(ContentMatcher.WORD_SPLITTER) Then
            'in this case we are searching for a first word(phrase) in the sentence
            For Each windat As WordInfo In m_words
                ' Matches every word containing the phrase anywhere, not only the word at the
                ' first match, so "in" also returns the bounds of "window".
                If windat.GetText().IndexOf(words, 0, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                    result.Add(windat.GetBounds())
                End If

            Next

        Else

            'in this case we are searching for a word(phrase) 
            'in the middle of a sentence - this is a bit more complicated.
            '
            'Available info:
            '	- where every word begins
            '
            'We need to find every instance of the phrase - 
            'not just the first
            'Main search loop -- iterate while there remain phrases to find
            Me.SortWords(WordInfoComparer.CompareModeEnum.CompareOffsets, True)
            ' If the first search found nothing, this loop never runs and the result stays empty,
            ' but the list has already been re-sorted.
            While iStart > -1
                iCurStart = 0
                ' A word is taken when its end reaches past the first matched character; with a
                ' word at offset 10 of length 5 and a match at 14, 15 >= 15 takes it.
                iCurEnd = iStart + 1

                Dim iAllWordEnd As Integer = (iStart + words.Length)
                'ok.  Characters we're looking for -- iStart to iAllWordEnd
                Dim rcFin As Rectangle = Rectangle.Empty

                ' Each occurrence rescans from the first word, and the offset sort makes the scan
                ' stop at the first word starting beyond the match end.
                While iCurStart < m_words.Count AndAlso m_words(iCurStart).GetOffset() <= iAllWordEnd
                    If (m_words(iCurStart).GetOffset() + m_words(iCurStart).GetText().Length) >= iCurEnd Then
                        ' this word is more or less in the rectagle

                        If rcFin.X = 0 Then
                            ' Zero X, Y or Height means not yet set, so a word lying at coordinate
                            ' 0 does not fix that value.
                            rcFin.X = m_words(iCurStart).GetBounds().X
                        ElseIf m_words(iCurStart).GetBounds().X < rcFin.X Then
                            ' A word left of the rectangle and above its top closes the current
                            ' rectangle and starts a new one at that word's X.
                            If m_words(iCurStart).GetBounds().Y < rcFin.Y Then
                                'the word above.
                                result.Add(rcFin)
                                rcFin = Rectangle.Empty
                                rcFin.X = m_words(iCurStart).GetBounds().X
                            Else
                                rcFin.X = Math.Min(m_words(iCurStart).GetBounds().X, rcFin.X)
                            End If
                        End If
                        If rcFin.Y = 0 Then
                            rcFin.Y = m_words(iCurStart).GetBounds().Y
                        Else
                            rcFin.Y = Math.Min(m_words(iCurStart).GetBounds().Y, rcFin.Y)
                        End If



                        If rcFin.Height > 0 Then
                            rcFin.Height = Math.Max(rcFin.Height, m_words(iCurStart).GetBounds().Height)
                        Else
                            rcFin.Height = m_words(iCurStart).GetBounds().Height
                        End If


                        ' The width reaches to the right edge of the latest word taken, whichever
                        ' X the rectangle starts at.
                        rcFin.Width = (m_words(iCurStart).GetBounds().Width + m_words(iCurStart).GetBounds().Left) - rcFin.Left
                    End If
                    iCurStart += 1
                End While

                ' Rectangle.IsEmpty is true only when X, Y, width and height are all zero.
                If Not rcFin.IsEmpty Then
                    result.Add(rcFin)
                End If

                ' The next search starts after the whole current match, so overlapping matches are
                ' skipped: "aa" in "aaa" is found only at 0.
                iStart = tsString.IndexOf(words, iStart + words.Length, StringComparison.CurrentCultureIgnoreCase)
            End While
        End If

        Return result

    End Function

    Public Sub SortWords(ByVal mode As WordInfoComparer.CompareModeEnum, ByVal direction As Boolean)
        m_words.Sort(New WordInfoComparer(mode, direction))
    End Sub

    ''' <summary>
    ''' Writes an Int32 count, then for each word its length-prefixed string, its offset and its
    ''' Left, Top, Width and Height as Int32 values, which is the order ReadWords reads back.
    ''' </summary>
    Public Sub WriteWords(ByVal s As IO.BinaryWriter)
        s.Write(m_words.Count)
        For i As Integer = 0 To m_words.Count - 1
            Dim item As WordInfo = m_words(i)
            s.Write(item.GetText())
            s.Write(item.GetOffset())
            s.Write(item.GetBounds().Left)
            s.Write(item.GetBounds().Top)
            s.Write(item.GetBounds().Width)
            s.Write(item.GetBounds().Height)
            item = Nothing
        Next

        s.Flush()
    End Sub

    ''' <summary>
    ''' The page text is rebuilt from the words read, as in the recorded-string constructor.
    ''' </summary>
    Public Sub ReadWords(ByVal s As IO.BinaryReader)
        Dim iCount As Integer = s.ReadInt32()

        m_words = New List(Of WordInfo)()
        m_sText = String.Empty

        For i As Integer = 0 To iCount - 1
            Dim word As New WordInfo

            With word
                .SetText(s.ReadString)
                .SetOffset(s.ReadInt32)
                .SetBounds(New Rectangle(s.ReadInt32, s.ReadInt32, s.ReadInt32, s.ReadInt32))
                ' The stored offset is read only to advance the stream; the offset used is the
                ' position in the rebuilt text.
                .SetOffset(m_sText.Length)
                m_sText += (.GetText() & ContentMatcher.WORD_SPLITTER)
            End With
            m_words.Add(word)
        Next

    End Sub

    ''' <summary>
    ''' The writer is not disposed, so the stream stays open, which lets PDFContent write several
    ''' pages one after another into one stream.
    ''' </summary>
    Private Sub Save(ByVal s As IO.Stream)

        Dim sw As New IO.BinaryWriter(s)
        WriteWords(sw)

    End Sub
    Private Sub Load(ByVal s As IO.Stream)

        Dim br As New IO.BinaryReader(s)
        ReadWords(br)

    End Sub
    Public Sub SaveToStream(ByVal s As IO.Stream)

        Save(s)

    End Sub

    ''' <summary>
    ''' FileMode.CreateNew throws if the file already exists.
    ''' </summary>
    Public Sub SaveToFile(ByVal sFileName As String, ByVal bZip As Boolean)
        Using fs As New IO.FileStream(sFileName, IO.FileMode.CreateNew)
            If bZip Then
                Using zfs As New IO.Compression.GZipStream(fs, IO.Compression.CompressionMode.Compress)
                    SaveToStream(zfs)
                    ' The gzip stream is closed before the file stream so that the compressed data
                    ' is completely written.
                    zfs.Close()
                End Using
            Else
                SaveToStream(fs)

            End If

            fs.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The bUnzip flag must match how the file was saved, since the file format carries no marker
    ''' of compression.
    ''' </summary>
    Public Shared Function LoadFromFile(ByVal sFileName As String, ByVal bUnzip As Boolean) As OCRContent
        Dim ret As OCRContent = Nothing
        Using fs As New IO.FileStream(sFileName, IO.FileMode.Open)

            If bUnzip Then
                Using zfs As New IO.Compression.GZipStream(fs, IO.Compression.CompressionMode.Decompress)
                    ret = New OCRContent(zfs)
                End Using
            Else
                ret = New OCRContent(fs)
            End If
            fs.Close()
        End Using

        Return ret

    End Function
    Public Shared Function FromStream(ByVal s As IO.Stream) As OCRContent
        Return New OCRContent(s)
    End Function

End Class
End Namespace
