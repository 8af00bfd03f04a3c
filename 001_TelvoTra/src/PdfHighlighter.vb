' Drives a native PDF library and an OCR engine to mark search terms on a PDF's pages and to
' rebuild per-page text content. RunHighlight calls the native ExtractPDFCoords, which reports
' each page through PostProgressAsync. That call is marshalled to OnProgressPosted on the starting
' thread's context, which appends the page to currentContent and relays percent and cancel to the
' listeners. HighlightAndSave then hands that content to HighlightDocument, which opens the PDF in
' the engine, lets ApplyHighlights pass every matched rectangle to it page by page, and saves
' through a temporary file.
Imports System.IO
Imports System.Drawing
Imports System.Reflection
Imports System.Text
Imports TelvoTra
Imports TelvoTra.Utils
Imports TelvoTra.FTR
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.ComponentModel

''' <summary>
''' Each instance owns one engine, created in the constructor. The extract-then-highlight run keeps
''' its page content and cancel state in fields, so runs on the same instance share them.
''' </summary>
Friend NotInheritable Class PdfHighlighter

    Private sourceArchive As Archive
    Private engine As OcrEngine
    ''' <summary>
    ''' Set from the listeners' cancel answer after each page; PostProgressAsync turns True into -2
    ''' for the native loop. RunHighlight resets it to False at the start of each run.
    ''' </summary>
    Private cancelled As Boolean = False
    Private workerThreadId As Integer = 0

    Private textMerger As New TextRunMerger()

    ''' <summary>
    ''' Filled page by page by OnProgressPosted during RunHighlight, and replaced by a new instance
    ''' on each run; HighlightAndSave later passes it to HighlightDocumentWithTerms.
    ''' </summary>
    Private currentContent As PDFContent

    ''' <summary>
    ''' Created per run in RunHighlight; PostProgressAsync sends page callbacks through its
    ''' synchronization context.
    ''' </summary>
    Private operation As AsyncOperation
    ''' <summary>
    ''' Created once, so every page callback reuses the same delegate.
    ''' </summary>
    Private progressCallback As SendOrPostCallback = New SendOrPostCallback(AddressOf OnProgressPosted)

    ''' <summary>
    ''' Multicast delegate that is Nothing while no listener is registered.
    ''' </summary>
    Private progressListeners As ProgressHandler

    ''' <summary>
    ''' Listeners receive a 0-100 percent and may set cancel to True, which makes the next
    ''' PostProgressAsync return -2.
    ''' </summary>
    Public Delegate Sub ProgressHandler(ByVal percent As Integer, ByRef cancel As Boolean)

    ''' <summary>
    ''' An exception from InitializeEngine is logged and not rethrown. If it happens before engine
    ''' is assigned, engine stays Nothing, which HighlightDocument reports as -2.
    ''' </summary>
    Public Sub New(ByVal owner As Archive)
        Try
            sourceArchive = owner
            InitializeEngine()
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1630937766), ex.ToString)
        End Try
    End Sub

#Region "  Callbacks  "

    ''' <summary>
    ''' The native library calls this once per page with the page payload, a count and the page
    ''' number; PostProgressAsync returns -2 here once cancelled.
    ''' </summary>
    Private Delegate Function MessageCallback(ByVal message As String, ByVal pageCount As Integer, ByVal pageNumber As Integer) As Integer

    ''' <summary>
    ''' Its return value becomes RunHighlight's result, and 0 is the only value after which the
    ''' collected content is saved.
    ''' </summary>
    Private Declare Ansi Function ExtractPDFCoords Lib "rsocr.dll" (ByVal pdfPath As String, ByVal callback As MessageCallback) As Integer

    Private Declare Ansi Function FTRHighlightPDF Lib "rsocr.dll" (ByVal pdfPath As String, ByVal data As Object, ByVal first As Integer, ByVal second As Integer) As Integer

    ''' <summary>
    ''' Called only when logging is enabled, pointing native output at the managed log's file.
    ''' </summary>
    Private Declare Ansi Sub SetNativeLogFile Lib "rsocr.dll" Alias "LogFile" (ByVal fileName As String)

    ''' <summary>
    ''' Synchronized locks the instance, so concurrent add and remove calls cannot lose each other's
    ''' delegate.
    ''' </summary>
    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub AddProgressListener(ByVal listener As ProgressHandler)
        progressListeners = CType([Delegate].Combine(progressListeners, listener), ProgressHandler)
    End Sub

    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub RemoveProgressListener(ByVal listener As ProgressHandler)
        progressListeners = CType([Delegate].Remove(progressListeners, listener), ProgressHandler)
    End Sub

    ''' <summary>
    ''' The state array comes from PostProgressAsync in the order payload, count, page number,
    ''' cancel flag. Percent divides by pageCount + 1, so pageCount 4 and pageNumber 2 give
    ''' Convert.ToInt32(100 * 2 / 5) = 40, and a pageCount of 0 still leaves a nonzero divisor.
    ''' </summary>
    Private Sub OnProgressPosted(ByVal state As Object)
        Dim values As Object() = CType(state, Object())
        Dim pageData As String = values(0).ToString()
        Dim pageCount As Integer = Convert.ToInt32(values(1))
        Dim pageNumber As Integer = Convert.ToInt32(values(2))
        Dim cancel As Boolean = Convert.ToBoolean(values(3))

        AppLog2.Log.LogMessage(2, StringTable.fpr(1630939441), pageCount + 1, pageNumber, Thread.CurrentThread.ManagedThreadId.ToString())

        ' The page is stored even when no listener is registered.
        currentContent.AddPage(pageData)

        Dim listeners As ProgressHandler = progressListeners
        If listeners IsNot Nothing Then
            listeners.Invoke(Convert.ToInt32(100 * (pageNumber / (pageCount + 1))), cancel)
            ' cancel starts from the current flag, so once True it stays True unless a listener
            ' sets it back; without listeners the flag is left unchanged.
            cancelled = cancel
        End If
    End Sub

#End Region

#Region "  Utils  "

    ''' <summary>
    ''' A failure to find the assembly directory only affects the logged path. Any fjz result other
    ''' than 1 throws, and the constructor logs that exception.
    ''' </summary>
    Private Sub InitializeEngine()
        Dim str As String = String.Empty
        Try
            str = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631011306), ex.ToString())
        End Try

        AppLog2.Log.LogMessage(2, StringTable.fpr(1631014910), Path.Combine(sourceArchive.WorkingDirectory, StringTable.fpr(1630937808)))
        AppLog2.Log.LogMessage(2, StringTable.fpr(1631011166), str)

        engine = New OcrEngine(Path.Combine(sourceArchive.WorkingDirectory, StringTable.fpr(1630937808)))
        If engine.fjz(StringTable.fpr(1630937798)) <> 1 Then
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631011192))
            Throw New SystemException(StringTable.fpr(1631011077))
        End If

        engine.fjc(5, StringTable.fpr(1631011117))
        engine.fjc(6, StringTable.fpr(1631011117))
    End Sub

    ''' <summary>
    ''' Returns 0 once every page is processed, or -2 at the first failing step. Pages are 1-based
    ''' for the engine and 0-based in content, so content must have exactly fld() pages or nothing
    ''' is marked. A failing fin for one rectangle, or a failing fkv, is only logged and the run
    ''' goes on.
    ''' </summary>
    Public Shared Function ApplyHighlights(ByVal ocr As OcrEngine, ByVal terms As List(Of String), ByVal content As PDFContent) As Integer
        Dim pageCount As Integer = ocr.fld()
        If content.GetPages().Count <> pageCount Then
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631014796), content.GetPages().Count, pageCount)
            Return -2
        End If

        If ocr.fna(1) = 0 Then
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631014773))
            Return -2
        End If

        For i As Integer = 1 To pageCount
            Dim page As OCRContent = content.GetPages()(i - 1)
            Dim rects As New List(Of Rectangle)()

            ' Rectangles from different terms are appended without removing duplicates, so
            ' overlapping matches are each passed on.
            If terms.Count > 0 Then
                For ii As Integer = 0 To terms.Count - 1
                    rects.AddRange(page.FindRectangles(terms(ii)))
                Next
            Else
                rects = page.FindRectangles(String.Join(StringTable.fpr(1630940578), terms.ToArray()).Trim())
            End If

            AppLog2.Log.LogMessage(2, StringTable.fpr(1630940104), i, rects.Count, page.GetWords().Count)
            ' Per-rectangle detail is written only above log level 2.
            If AppLog2.Log.LogLevel > 2 Then
                For j As Integer = 0 To rects.Count - 1
                    AppLog2.Log.LogMessage(3, StringTable.fpr(1630940041), j, rects(j).ToString())
                Next
            End If

            ' Pages without any match skip the whole engine sequence below; its calls run in the
            ' order written, each checked for a zero result.
            If rects.Count > 0 Then
                If ocr.fmn(i) = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014683))
                    Return -2
                End If

                If ocr.fiv() = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014695))
                    Return -2
                End If

                ' The name ends with the 1-based page number, so page 3 gets the suffix 3; a zero
                ' id counts as failure.
                Dim layerId As Integer = ocr.fja(StringTable.fpr(1630939920) & i.ToString)
                If layerId = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014094))
                    Return -2
                End If

                Dim styleId As Integer = ocr.fkw()
                If styleId = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014020))
                    Return -2
                End If

                If ocr.fmj(styleId) = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014063))
                    Return -2
                End If

                If ocr.fip(1.0, 1.0, 0.0) = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014004))
                    Return -2
                End If

                If ocr.fnn(60) = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631013915))
                    Return -2
                End If

                For Each r As Rectangle In rects
                    ' Coordinates go through in the units FindRectangles returned, with no
                    ' conversion here.
                    If ocr.fin(r.Left, r.Top, r.Width, r.Height, 1) = 0 Then
                        AppLog2.Log.LogMessage(1, StringTable.fpr(1631013932))
                    End If
                Next

                If ocr.fmq(layerId) = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014393))
                    Return -2
                End If

                If ocr.fkv(layerId, 0) = 0 Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631014272))
                End If

            End If
        Next

        Return 0
    End Function

#End Region

#Region "   Outer calls   "

    ''' <summary>
    ''' Returns 0 only after the save and the replacement finish; every other path, exceptions
    ''' included, gives -2. content must describe the same document page for page, since
    ''' ApplyHighlights compares page counts.
    ''' </summary>
    Public Function HighlightDocument(ByVal pdfPath As String, ByVal terms As List(Of String), ByVal content As PDFContent) As Integer
        Dim result As Integer = -2
        Dim watch As Stopwatch = Stopwatch.StartNew()

        AppLog2.Log.LogMessage(2, StringTable.fpr(1631014225), pdfPath, String.Join(StringTable.fpr(1630940578), terms.ToArray()))

        Try
            If engine Is Nothing Then
                AppLog2.Log.LogMessage(1, StringTable.fpr(1631014265))
                Return -2
            End If

            ' Anything other than 1 is a failure, and the value of fkt is logged with it.
            If engine.fiu(pdfPath, String.Empty) <> 1 Then
                AppLog2.Log.LogMessage(1, StringTable.fpr(1631014145), engine.fkt())
                Return -2
            End If

            If ApplyHighlights(engine, terms, content) <> 0 Then
                Return -2
            End If

            AppLog2.Log.LogMessage(2, StringTable.fpr(1631015641))
            ' The engine saves beside the document, which is replaced only after the save
            ' succeeds, so a failed save leaves the document as it was.
            Dim savedPath As String = pdfPath & ".tmp"
            If engine.fjk(savedPath) = 0 Then
                AppLog2.Log.LogMessage(1, StringTable.fpr(1631015674))
                Return -2
            End If

            ' Between the delete and the move pdfPath is absent; an exception here is caught,
            ' returns -2 and leaves the .tmp file in place.
            If File.Exists(pdfPath) Then File.Delete(pdfPath)
            File.Move(savedPath, pdfPath)

            Return 0
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631015556), ex)
        Finally
        End Try

        Return -2
    End Function

    ''' <summary>
    ''' data must be a Byte array, since any other type makes CType throw, which is logged and gives
    ''' -2. The bytes are parsed into page content that must match the document at pdfPath page for
    ''' page.
    ''' </summary>
    Public Function HighlightPdfBytes(ByVal pdfPath As String, ByVal terms As List(Of String), ByVal data As Object) As Integer
        Dim result As Integer = -2
        Dim stream As MemoryStream = Nothing

        Try

            Dim watch As Stopwatch = Stopwatch.StartNew()
            AppLog2.Log.LogMessage(2, StringTable.fpr(1631015596))
            stream = New MemoryStream(CType(data, Byte()))
            AppLog2.Log.LogMessage(2, StringTable.fpr(1631015501), stream.Length, watch.ElapsedMilliseconds)

            AppLog2.Log.LogMessage(2, StringTable.fpr(1631015452))
            Dim content As PDFContent = PDFContent.FromStream(stream, True)
            AppLog2.Log.LogMessage(2, StringTable.fpr(1631015476), watch.ElapsedMilliseconds)

            result = Me.HighlightDocument(pdfPath, terms, content)

        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631015895), ex)
        Finally
            ' Closing in Finally releases the stream whether parsing or highlighting fails.
            If Not (stream Is Nothing) Then
                stream.Close()
                stream.Dispose()
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' SplitTerms keeps quoted phrases whole, so the text red "dark blue" yields the two terms red
    ''' and dark blue.
    ''' </summary>
    Public Function HighlightDocumentWithTerms(ByVal pdfPath As String, ByVal searchText As String, ByVal content As PDFContent) As Integer
        Dim terms As New List(Of String)
        terms.AddRange(SplitTerms(searchText))
        Return HighlightDocument(pdfPath, terms, content)
    End Function

    Public Function HighlightPdfBytesWithTerms(ByVal pdfPath As String, ByVal searchText As String, ByVal data As Object) As Integer
        Dim terms As New List(Of String)
        terms.AddRange(SplitTerms(searchText))
        Return HighlightPdfBytes(pdfPath, terms, data)
    End Function

    ''' <summary>
    ''' Each page's text is followed by a formatted line holding its 1-based number and then a line
    ''' break; content without pages gives an empty string.
    ''' </summary>
    Public Function ExtractPdfText(ByVal data As Object) As String
        Dim text As New StringBuilder()
        Dim pageNumber As Integer = 0

        Using stream As MemoryStream = New MemoryStream(CType(data, Byte()))
            Dim content As PDFContent = PDFContent.FromStream(stream, True)
            For Each page As OCRContent In content.GetPages()
                pageNumber += 1
                text.AppendLine(page.GetText())
                text.AppendFormat(StringTable.fpr(1630938382), pageNumber)
                text.AppendLine()
            Next
            stream.Close()
        End Using

        Return text.ToString()
    End Function

#End Region

#Region "  Old  "

    ''' <summary>
    ''' Runs on the native loop's thread during ExtractPDFCoords and needs operation set by
    ''' RunHighlight. Returns 0 to continue, or -2 once a listener has set cancel.
    ''' </summary>
    Friend Function PostProgressAsync(ByVal message As String, ByVal pageCount As Integer, ByVal pageNumber As Integer) As Integer
        Dim result As Integer = 0
        AppLog2.Log.LogMessage(2, StringTable.fpr(1631015930))

        ' Send runs the page callback before this returns, so the page is added and the
        ' listener's cancel is known before the native loop goes on.
        operation.SynchronizationContext.Send(progressCallback, New Object() {message, pageCount, pageNumber, cancelled})

        AppLog2.Log.LogMessage(2, StringTable.fpr(1631015829))
        If cancelled Then result = -2
        Return result
    End Function

    ''' <summary>
    ''' Resets the cancel flags and page content, runs the native extraction synchronously, and
    ''' saves the pages to contentFile only when it returns 0. Returns the native result, or -2 if
    ''' an exception occurs before that result is assigned.
    ''' </summary>
    Friend Function RunHighlight(ByVal pdfPath As String, ByVal contentFile As String) As Integer
        Dim result As Integer = -2
        Dim watch As Stopwatch = Stopwatch.StartNew()

        currentContent = New PDFContent()
        ' Page callbacks run on the context of the thread that starts the run.
        operation = AsyncOperationManager.CreateOperation(Nothing)

        Try
            AppLog2.Log.LogMessage(2, StringTable.fpr(1630940877), pdfPath, Thread.CurrentThread.ManagedThreadId)
            Me.workerThreadId = Thread.CurrentThread.ManagedThreadId

            Me.textMerger.SetCancelled(False)

            Me.cancelled = False

            If AppLog2.Log.LogLevel > 0 Then SetNativeLogFile(AppLog2.Log.LogFile)

            result = ExtractPDFCoords(pdfPath, New MessageCallback(AddressOf PostProgressAsync))


            If result = 0 Then
                currentContent.SaveToFile(contentFile, True)
            End If

        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631015822), ex)
        Finally
            AppLog2.Log.LogMessage(2, StringTable.fpr(1630940781), pdfPath, watch.ElapsedMilliseconds, Thread.CurrentThread.ManagedThreadId)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' pdfPath is read twice, once by the native extraction and once by the engine; the terms are
    ''' matched against the page text gathered in the first pass.
    ''' </summary>
    Friend Function HighlightAndSave(ByVal pdfPath As String, ByVal contentFile As String, ByVal searchText As String) As Integer
        Dim result As Integer = RunHighlight(pdfPath, contentFile)

        If result = 0 Then
            result = HighlightDocumentWithTerms(pdfPath, searchText, Me.currentContent)
        End If

        Return result
    End Function

#End Region

    ''' <summary>
    ''' Reads the integer after the first 33 characters of the name without extension, so a
    ''' 35-character name ending in 12 gives 12. Shorter names, a name of exactly 33 characters and
    ''' non-numeric suffixes are logged and give -1.
    ''' </summary>
    Private Function ParsePageNumber(ByVal fileName As String) As Integer
        Dim number As Integer = -1
        Dim title As String = Path.GetFileNameWithoutExtension(fileName)
        If (title.Length < 33) Then
            AppLog2.Log.LogMessage(1, StringTable.fpr(1630941022), title)
        Else
            Dim suffix As String = title.Substring(33)
            If Not Integer.TryParse(suffix, number) Then
                AppLog2.Log.LogMessage(1, StringTable.fpr(1630941022), title)
            End If
        End If
        Return number
    End Function

    ''' <summary>
    ''' Outside quotes a space ends a term. Each quote toggles quoting and also ends the term
    ''' collected so far, and the final character ends the last term. Blank pieces are dropped, an
    ''' unclosed quote keeps collecting to the end, and empty text gives an empty array.
    ''' </summary>
    Private Function SplitTerms(ByVal text As String) As String()
        Dim n As Integer = 0
        Dim terms() As String = {}
        Dim quoted As Boolean = False
        Dim s As String = String.Empty

        For i As Integer = 0 To text.Length - 1
            Dim last As Boolean = i = text.Length - 1
            Dim c As Char = text(i)
            If c = """"c Then
                last = True
                quoted = Not quoted
            Else
                If quoted Then
                    s += c
                ElseIf c = " "c Then
                    last = True
                Else
                    s += c
                End If
            End If

            If last And Not (s.Trim().Length = 0) Then
                ' ReDim Preserve grows the array by one slot per term and keeps the earlier
                ' entries.
                ReDim Preserve terms(n)
                terms(n) = s.Trim()
                n += 1
                s = String.Empty
            End If
        Next

        AppLog2.Log.LogMessage(2, StringTable.fpr(1630939576), text, String.Join(StringTable.fpr(1630939471), terms))
        Return terms
    End Function

End Class
