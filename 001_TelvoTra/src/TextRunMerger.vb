''' <summary>
''' Parses comma-separated text rows into positioned text runs, joins horizontally adjacent runs on
''' the same Top, and returns one formatted row per resulting run. Each input row is split into 12
''' fields after commas inside quoted text are masked. Field 0 selects an engine record: the record
''' counted at the start is searched first, then records added during this call, and fiq is called
''' when neither matches. The run then passes through fiw and hda before being merged or appended.
''' The cancelled flag is checked before each row, so calling SetCancelled(True) during a merge
''' makes it return an empty string.
''' </summary>
Friend NotInheritable Class TextRunMerger
    ''' <summary>
    ''' Read once per input row by MergeTextRuns; the constructor clears it, and SetCancelled is the
    ''' only way it changes.
    ''' </summary>
    Private cancelled As Boolean

    Sub New()
        Me.SetCancelled(False)
    End Sub

    Public Function IsCancelled() As Boolean
        Return cancelled
    End Function

    Public Sub SetCancelled(ByVal value As Boolean)
        cancelled = value
    End Sub

    ' replace commas inside quoted text
    Private Function ReplaceQuotedCommas(ByVal s As String) As String
        Dim sx As String = String.Empty
        Dim inText As Boolean = False
        ' Each quote character flips inText and is copied as is. Commas met while inText is set
        ' are swapped for the marker string. For a,"b,c",d only the comma between b and c is
        ' masked, so a later Split on commas sees three fields.
        For i As Integer = 0 To s.Length - 1
            Dim ch As Char = s.Chars(i)
            If ch = """"c Then
                inText = Not inText
            End If
            If inText = True And ch.Equals(","c) Then
                sx = sx & StringTable.fpr(1630940388)
            Else
                sx = sx & s.Chars(i)
            End If
        Next
        Return sx
    End Function

    ''' <summary>
    ''' Turns every marker written by ReplaceQuotedCommas back into the table string; MergeTextRuns
    ''' applies it only to field 0.
    ''' </summary>
    Private Function RestoreCommas(ByVal s As String) As String
        Return s.Replace(StringTable.fpr(1630940388), StringTable.fpr(1630940394))
    End Function

    ''' <summary>
    ''' Returns one formatted row per run, or an empty string if cancelled or if merging fails.
    ''' </summary>
    Public Function MergeTextRuns(ByVal s As String, ByVal engine As hv.OcrEngine) As String
        Dim fontConverter As System.ComponentModel.TypeConverter = System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Font))
        Dim font1 As System.Drawing.Font = Nothing
        Dim font2 As System.Drawing.Font = Nothing
        Dim result As String = String.Empty

        Dim runCount As Integer = 0
        Dim newRun As Boolean = False
        Dim spaceWidth As Double = 0

        Dim runs As New List(Of TextRun)

        Dim sep As Char() = {","c}
        Dim fontName As String = String.Empty
        Dim currentFontName As String = String.Empty
        Dim textSize As Double = 0.0
        Dim currentTextSize As Double = 0.0
        Dim k As Integer
        ' Read once, so the first search loop below covers only the records that exist before any
        ' row is handled.
        Dim fontCount As Integer = engine.fjl()
        Dim fontId As Integer = 0
        Dim addedFontIds As New List(Of Integer)
        AppLog2.Log.LogMessage(2, StringTable.fpr(1630940327), fontCount.ToString())
        Try
            ' Empty rows are dropped by RemoveEmptyEntries. The same separator is appended after
            ' each output row at the end.
            For Each line As String In s.Split(New String() {StringTable.fpr(1630940243)}, StringSplitOptions.RemoveEmptyEntries)
                AppLog2.Log.LogMessage(3, StringTable.fpr(1630940228), line)
                If IsCancelled() Then
                    Return String.Empty
                Else
                    line = ReplaceQuotedCommas(line)
                    ' A limit of 12 leaves any further unmasked commas inside field 11, the text
                    ' field.
                    Dim strArray As String() = line.Split(sep, 12)
                    ' Rows that do not yield exactly 12 fields are skipped without logging and add
                    ' no run.
                    If Not (strArray.GetLength(0) <> 12) Then
                        fontName = ContentMatcher.UnquoteField(RestoreCommas(strArray(0)))
                        textSize = ContentMatcher.ParseNumber(strArray(2))
                        ' The record lookup runs only when the key differs from the last matched
                        ' key. Resetting currentTextSize forces fiw to run again for the new record.
                        If (Not fontName.Equals(currentFontName)) Then
                            currentTextSize = 0.0 'reset y coordination
                            fontId = 0
                            ' Only the fontCount records counted before the loop are searched here.
                            ' Records created during this call are searched from addedFontIds below.
                            For k = 1 To fontCount
                                fontId = engine.fka(k)
                                engine.fml(fontId)
                                If fontName.Equals(engine.hdf()) Then
                                    currentFontName = fontName
                                    Exit For
                                End If
                                fontId = 0
                            Next
                        End If

                        ' fontId carries over from the previous row. When field 0 repeats a
                        ' matched key, both searches are skipped and the earlier record stays in
                        ' use.
                        If fontId = 0 Then
                            For k = 0 To addedFontIds.Count - 1
                                fontId = addedFontIds(k)
                                If engine.fml(fontId) = 0 Then
                                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631013787))
                                Else
                                    AppLog2.Log.LogMessage(3, StringTable.fpr(1631013816), fontId.ToString())
                                End If

                                If fontName.Equals(engine.hdf()) Then
                                    currentFontName = fontName
                                    Exit For
                                End If
                                fontId = 0
                            Next

                            ' If fiq returns 0 or less, fontId stays 0 and currentFontName is not updated, so
                            ' the next line with this key searches again.
                            If (fontId = 0) Then
                                AppLog2.Log.LogMessage(1, StringTable.fpr(1630940171), fontName, currentFontName)
                                fontId = engine.fiq(fontName, 0)
                                If fontId > 0 Then
                                    AppLog2.Log.LogMessage(2, StringTable.fpr(1630940623), fontName)
                                    addedFontIds.Add(fontId)
                                    engine.fml(fontId)
                                    currentFontName = fontName
                                Else
                                    AppLog2.Log.LogMessage(1, StringTable.fpr(1630940642), fontName)
                                End If
                            End If
                        End If

                        ' Because currentTextSize is reset to 0 when the key changes, fiw runs for
                        ' the first row of a new record unless that row's size is also 0.
                        If Not (textSize = currentTextSize) Then
                            If (engine.fiw(textSize) = 0) Then
                                AppLog2.Log.LogMessage(1, StringTable.fpr(1630940546))
                            End If
                            currentTextSize = textSize
                        End If

                        ' Recomputed for every row after fiw, so it follows the current record and
                        ' size. If hda returns 10.6, the floor gives 10 and spaceWidth becomes 7.
                        spaceWidth = Math.Floor(engine.hda(StringTable.fpr(1630940578))) * 0.7F
                        AppLog2.Log.LogMessage(3, StringTable.fpr(1630940586), spaceWidth.ToString())

                        Dim txtLine As New TextRun
                        txtLine.Left = ContentMatcher.ParseNumber(strArray(3))
                        txtLine.Top = ContentMatcher.ParseNumber(strArray(8))
                        ' Width is field 5 minus field 3. For example, fields 100 and 120 give
                        ' Left 100 and Width 20.
                        txtLine.Width = ContentMatcher.ParseNumber(strArray(5)) - ContentMatcher.ParseNumber(strArray(3))
                        txtLine.Height = ContentMatcher.ParseNumber(strArray(10)) - ContentMatcher.ParseNumber(strArray(4))
                        txtLine.Text = ContentMatcher.UnquoteField(strArray(11))
                        If (txtLine.Text.Length > 0) Then
                            If (txtLine.Height = 0) Then
                                'some text height is zero.
                                Dim f As Double = txtLine.Width / txtLine.Text.Length * 2
                                txtLine.Height = -ContentMatcher.ParseNumber(f.ToString())
                            End If
                            'check line
                            'if the coordination of y is inequality then new line
                            newRun = False
                            ' runCount is raised on every Add, so it always equals runs.Count and
                            ' runCount - 1 indexes the last run.
                            If runCount = 0 Then
                                newRun = True
                            Else
                                Dim maxGap As Double = spaceWidth * 2 'maxmum pixel
                                ' Any of these conditions starts a new run. With a previous run at
                                ' Left 100 and Width 40 (right edge 140), and spaceWidth 7 (maxGap
                                ' 14), the row joins it only if its Top matches, neither text
                                ' condition holds, and its Left lies from 126 to 147.
                                newRun = (txtLine.Text.Substring(0, 1).Equals(StringTable.fpr(1630940578))) Or _
                                (runs(runCount - 1).Text.EndsWith(StringTable.fpr(1630940578))) Or _
                                ((runs(runCount - 1).Left + runs(runCount - 1).Width + spaceWidth) < txtLine.Left) Or _
                                ((runs(runCount - 1).Left + runs(runCount - 1).Width) > (txtLine.Left + maxGap)) Or _
                                Not (runs(runCount - 1).Top = txtLine.Top)
                            End If

                            If newRun Then
                                'add new line
                                runCount = runCount + 1
                                runs.Add(txtLine)
                            Else
                                Dim lastRun As TextRun = runs(runCount - 1)
                                'add text to old string
                                lastRun.Width = (txtLine.Left + txtLine.Width - lastRun.Left)
                                lastRun.Height = (Math.Max(txtLine.Height, lastRun.Height))
                                lastRun.Text = lastRun.Text & txtLine.Text
                                ' TextRun is a structure, so lastRun is a copy. Without this
                                ' write-back the list element would keep its old values.
                                runs(runCount - 1) = lastRun
                            End If
                        End If
                    End If
                End If
            Next
            'get arrange text.
            s = String.Empty
            For Each run As TextRun In runs
                ' Each run becomes one row with Left, Top, Width, Height and Text, in that order,
                ' followed by the input row separator. No runs yields an empty string.
                s = s & String.Format(StringTable.fpr(1630940487), run.Left, run.Top, run.Width, run.Height, run.Text, StringTable.fpr(1630940243))
            Next
        Catch E As Exception
            ' The exception is logged, and neither the input nor a partial result is returned.
            AppLog2.Log.LogMessage(1, StringTable.fpr(1630940526), E.ToString())
            s = String.Empty
        End Try

        Return s
    End Function

    'structure for save text
    Private Structure TextRun
        ''' <summary>
        ''' Coordinates taken from the input fields; Width and Height are derived as differences of
        ''' fields rather than read directly.
        ''' </summary>
        Public Left As Double
        Public Top As Double
        Public Width As Double
        Public Height As Double
        Public Text As String
    End Structure
End Class
