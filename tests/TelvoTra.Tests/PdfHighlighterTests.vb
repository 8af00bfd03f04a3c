Imports System.Threading
Imports System.Reflection
Imports TelvoTra.FTR
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Fonts.Standard14Fonts
Imports UglyToad.PdfPig.Writer

Public Class PdfHighlighterTests
    ''' <summary>A PDF of A4 pages, each with the given text near its top.</summary>
    Friend Shared Function MakePdf(ParamArray pageTexts As String()) As String
        Dim builder As New PdfDocumentBuilder()
        Dim font = builder.AddStandard14Font(Standard14Font.Helvetica)
        For Each text As String In pageTexts
            builder.AddPage(595, 842).AddText(text, 12, New PdfPoint(72, 700), font)
        Next
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllBytes(file, builder.Build())
        Return file
    End Function

    Private Shared Function TwoPages() As PDFContent
        Dim content As New PDFContent()
        content.AddPage(OCRContentTests.Words("48|82|3C|E|Invoice", "88|82|20|E|total"))
        content.AddPage(OCRContentTests.Words("48|82|3C|E|Payment"))
        Return content
    End Function

    <Fact>
    Public Sub PutsTranslucentBoxesOverFoundWordsOnALayerOfTheirPage()
        Dim source As String = MakePdf("Invoice total", "Payment")
        Dim engine As New hv.OcrEngine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, StringTable.fpr(1630937808)))
        Assert.Equal(1, engine.fiu(source, String.Empty))
        Assert.Equal(0, PdfHighlighter.ApplyHighlights(engine, New List(Of String) From {"invoice"}, TwoPages()))
        Dim saved As String = Path.GetTempFileName()
        Assert.NotEqual(0, engine.fjk(saved))

        Using pdf = UglyToad.PdfPig.PdfDocument.Open(saved)
            Dim first = pdf.GetPage(1)
            Dim box = Assert.Single(first.Paths)
            Assert.True(box.IsFilled)
            Dim bounds As PdfRectangle = box.GetBoundingRectangle().Value
            Assert.Equal(New Double() {72, 842 - 130 - 14, 60, 14}, {bounds.Left, bounds.Bottom, bounds.Width, bounds.Height})
            Assert.Single(first.ExperimentalAccess.GetOptionalContents())
            Assert.Equal("Invoice total", first.Text)
            Assert.Empty(pdf.GetPage(2).Paths)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesContentWhosePageCountDiffersFromTheDocument()
        Dim engine As New hv.OcrEngine("toolkit")
        Assert.Equal(1, engine.fiu(MakePdf("Invoice"), String.Empty))
        Assert.Equal(-2, PdfHighlighter.ApplyHighlights(engine, New List(Of String) From {"invoice"}, TwoPages()))
    End Sub

    <Fact>
    Public Sub RefusedLicenceLeavesTheDocumentUnhighlighted()
        Dim file As String = MakePdf("Invoice total", "Payment")
        Dim before As Byte() = IO.File.ReadAllBytes(file)
        Dim highlighter As New PdfHighlighter(New TelvoTra.Archive(Nothing))
        Assert.Equal(-2, highlighter.HighlightDocumentWithTerms(file, "invoice", TwoPages()))
        Assert.Equal(before, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Public Sub EachPageCallbackAddsThePageAndHandsTheListenersCancelBack()
        Dim highlighter As New PdfHighlighter(New TelvoTra.Archive(Nothing))
        Dim percents As New List(Of Integer)
        highlighter.AddProgressListener(Sub(percent As Integer, ByRef cancel As Boolean)
                                            Thread.Sleep(100)
                                            percents.Add(percent)
                                            cancel = percent >= 50
                                        End Sub)
        Dim results As New List(Of Integer)
        ' Without the toolkit's rsocr.dll the run stops at the extraction; the two page callbacks
        ' that the extraction makes are made here, on the run's thread, and wait for no click.
        Dim run As Task = Task.Run(Sub()
                                       Assert.Equal(-2, highlighter.RunHighlight(MakePdf("Invoice total", "Payment"), Path.GetTempFileName()))
                                       results.Add(highlighter.PostProgressAsync(OCRContentTests.Words("48|82|3C|E|Invoice", "88|82|20|E|total"), 1, 0))
                                       results.Add(highlighter.PostProgressAsync(OCRContentTests.Words("48|82|3C|E|Payment"), 1, 1))
                                   End Sub)
        Assert.True(run.Wait(10000))
        Assert.Equal({0, -2}, results)
        Assert.Equal({0, 50}, percents)
        Dim content As PDFContent = CType(GetType(PdfHighlighter).GetField("currentContent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(highlighter), PDFContent)
        Assert.Equal({"Invoice total ", "Payment "}, content.GetPages().Select(Function(p) p.GetText()).ToArray())
    End Sub

    <Fact>
    Public Sub ExtractsEachPagesTextFromZippedContent()
        Dim stream As New MemoryStream()
        TwoPages().SaveToStream(stream, True)
        Dim separator As String = StringTable.fpr(1630938382) & Environment.NewLine
        Dim text As String = New PdfHighlighter(New TelvoTra.Archive(Nothing)).ExtractPdfText(stream.ToArray())
        Assert.Equal("Invoice total " & Environment.NewLine & separator & "Payment " & Environment.NewLine & separator, text)
    End Sub

    <Fact>
    Public Sub SplitsSearchTextIntoTermsWithQuotesGroupingWords()
        Dim split As MethodInfo = GetType(PdfHighlighter).GetMethod("SplitTerms", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim highlighter As New PdfHighlighter(New TelvoTra.Archive(Nothing))
        Assert.Equal({"ab", "c d", "e"}, split.Invoke(highlighter, {"ab  ""c d"" e"}))
        Assert.Equal({"x", "y z"}, split.Invoke(highlighter, {"x ""y z"}))
        Assert.Empty(split.Invoke(highlighter, {""}))
    End Sub
End Class
