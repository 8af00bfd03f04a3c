' STAND-IN: the outside PDF toolkit that PdfHighlighter and TextRunMerger drive through its
' wrapper class (hv.OcrEngine, also reached as OcrEngine). The toolkit's DLL can't be had here, so
' this class holds only the members those callers use and does their work with PDFsharp (open,
' pages, layers, translucent boxes, save) and PdfPig (page count, fonts, text widths).
' The unlock (fjz) is the toolkit's licence check: it refuses every key, and an engine whose
' unlock was refused stays locked, so it opens and saves nothing. Member names are the callers'.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.Advanced
Imports PdfSharp.Pdf.IO
Imports UglyToad.PdfPig.Fonts.Standard14Fonts

Namespace hv

    Friend NotInheritable Class OcrEngine

        Private Class Drawing
            Public Page As PdfPage
            Public Ops As New StringBuilder()
            Public Alpha As Double = 1.0
        End Class

        Private Class FontEntry
            Public Name As String
            Public Widths As New Dictionary(Of Integer, Double)
        End Class

        Private m_locked As Boolean = False
        Private m_lastError As String = String.Empty
        Private ReadOnly m_info As New Dictionary(Of Integer, String)
        Private m_doc As PdfDocument
        Private m_pageCount As Integer
        Private m_page As Integer
        Private m_topLeft As Boolean = False
        Private ReadOnly m_wrapped As New HashSet(Of PdfPage)
        Private ReadOnly m_layers As New List(Of PdfDictionary)
        Private ReadOnly m_drawings As New List(Of Drawing)
        Private m_drawing As Drawing
        Private ReadOnly m_fonts As New List(Of FontEntry)
        Private m_font As FontEntry
        Private m_textSize As Double = 12

        ''' <summary>libraryPath names the toolkit's DLL, which nothing here loads.</summary>
        Public Sub New(ByVal libraryPath As String)
        End Sub

        ''' <summary>Unlock: the licence check. No key is valid here, so it always refuses.</summary>
        Public Function fjz(ByVal key As String) As Integer
            m_locked = True
            m_lastError = "The toolkit licence was refused; the engine stays locked."
            Return 0
        End Function

        ''' <summary>Document information entry n (1 Author, 2 Title, 3 Subject, 4 Keywords, 5 Creator,
        ''' 6 Producer), set on each document opened later. PDFsharp writes its own Producer on save.</summary>
        Public Function fjc(ByVal n As Integer, ByVal text As String) As Integer
            If n < 1 OrElse n > 6 Then Return 0
            m_info(n) = text
            Return 1
        End Function

        Public Function fkt() As String
            Return m_lastError
        End Function

        ''' <summary>Opens a PDF for changes; 1 when opened.</summary>
        Public Function fiu(ByVal path As String, ByVal password As String) As Integer
            If m_locked Then Return 0
            Try
                Dim data As Byte() = File.ReadAllBytes(path)
                If String.IsNullOrEmpty(password) Then
                    m_doc = PdfReader.Open(New MemoryStream(data), PdfDocumentOpenMode.Modify)
                Else
                    m_doc = PdfReader.Open(New MemoryStream(data), password, PdfDocumentOpenMode.Modify)
                End If
                m_wrapped.Clear() : m_layers.Clear() : m_drawings.Clear() : m_drawing = Nothing
                m_fonts.Clear() : m_font = Nothing
                Dim options As New UglyToad.PdfPig.ParsingOptions()
                If Not String.IsNullOrEmpty(password) Then options.Password = password
                Using reader As UglyToad.PdfPig.PdfDocument = UglyToad.PdfPig.PdfDocument.Open(data, options)
                    m_pageCount = reader.NumberOfPages
                    For Each page As UglyToad.PdfPig.Content.Page In reader.GetPages()
                        For Each letter As UglyToad.PdfPig.Content.Letter In page.Letters
                            If Not m_fonts.Exists(Function(f) f.Name = letter.FontName) Then m_fonts.Add(LoadFont(letter.FontName, True))
                        Next
                    Next
                End Using
                For Each entry As KeyValuePair(Of Integer, String) In m_info
                    Dim keys As String() = {"/Author", "/Title", "/Subject", "/Keywords", "/Creator", "/Producer"}
                    m_doc.Info.Elements.SetString(keys(entry.Key - 1), entry.Value)
                Next
                m_page = 1
                Return 1
            Catch ex As Exception
                m_doc = Nothing
                m_lastError = ex.Message
                Return 0
            End Try
        End Function

        ''' <summary>Page count of the open document.</summary>
        Public Function fld() As Integer
            If m_doc Is Nothing Then Return 0
            Return m_pageCount
        End Function

        ''' <summary>Coordinate origin: 0 bottom left (PDF's own), 1 top left.</summary>
        Public Function fna(ByVal origin As Integer) As Integer
            If origin <> 0 AndAlso origin <> 1 Then Return 0
            m_topLeft = (origin = 1)
            Return 1
        End Function

        ''' <summary>Selects page n (from 1).</summary>
        Public Function fmn(ByVal n As Integer) As Integer
            If m_doc Is Nothing OrElse n < 1 OrElse n > m_doc.PageCount Then Return 0
            m_page = n
            Return 1
        End Function

        ''' <summary>Prepares the selected page for drawing: its own content is closed in a saved
        ''' graphics state, so what is drawn later starts from the default state.</summary>
        Public Function fiv() As Integer
            If m_doc Is Nothing Then Return 0
            Dim page As PdfPage = m_doc.Pages(m_page - 1)
            If m_wrapped.Add(page) Then
                page.Contents.PrependContent().CreateStream(Encoding.ASCII.GetBytes("q" & vbLf))
                page.Contents.AppendContent().CreateStream(Encoding.ASCII.GetBytes("Q" & vbLf))
            End If
            Return 1
        End Function

        ''' <summary>New layer (optional content group) named name; returns its id.</summary>
        Public Function fja(ByVal name As String) As Integer
            If m_doc Is Nothing Then Return 0
            Dim ocg As New PdfDictionary(m_doc)
            ocg.Elements.SetName("/Type", "/OCG")
            ocg.Elements.SetString("/Name", name)
            m_doc.Internals.AddObject(ocg)

            Dim catalog As PdfDictionary = m_doc.Internals.Catalog
            Dim properties As PdfDictionary = catalog.Elements.GetDictionary("/OCProperties")
            If properties Is Nothing Then
                properties = New PdfDictionary(m_doc)
                catalog.Elements("/OCProperties") = properties
            End If
            Dim groups As PdfArray = properties.Elements.GetArray("/OCGs")
            If groups Is Nothing Then
                groups = New PdfArray(m_doc)
                properties.Elements("/OCGs") = groups
            End If
            Dim config As PdfDictionary = properties.Elements.GetDictionary("/D")
            If config Is Nothing Then
                config = New PdfDictionary(m_doc)
                properties.Elements("/D") = config
            End If
            Dim order As PdfArray = config.Elements.GetArray("/Order")
            If order Is Nothing Then
                order = New PdfArray(m_doc)
                config.Elements("/Order") = order
            End If
            groups.Elements.Add(ocg.Reference)
            order.Elements.Add(ocg.Reference)
            m_layers.Add(ocg)
            Return m_layers.Count
        End Function

        ''' <summary>New drawing on the selected page; returns its id.</summary>
        Public Function fkw() As Integer
            If m_doc Is Nothing Then Return 0
            m_drawings.Add(New Drawing With {.Page = m_doc.Pages(m_page - 1)})
            Return m_drawings.Count
        End Function

        ''' <summary>Selects the drawing that later calls go to.</summary>
        Public Function fmj(ByVal id As Integer) As Integer
            If id < 1 OrElse id > m_drawings.Count Then Return 0
            m_drawing = m_drawings(id - 1)
            Return 1
        End Function

        ''' <summary>Fill colour, each part from 0 to 1.</summary>
        Public Function fip(ByVal r As Double, ByVal g As Double, ByVal b As Double) As Integer
            If m_drawing Is Nothing Then Return 0
            For Each v As Double In {r, g, b}
                If v < 0 OrElse v > 1 Then Return 0
            Next
            m_drawing.Ops.AppendFormat(CultureInfo.InvariantCulture, "{0:0.###} {1:0.###} {2:0.###} rg{3}", r, g, b, vbLf)
            Return 1
        End Function

        ''' <summary>Transparency in percent (0 opaque, 100 invisible) for what the drawing fills.</summary>
        Public Function fnn(ByVal percent As Integer) As Integer
            If m_drawing Is Nothing OrElse percent < 0 OrElse percent > 100 Then Return 0
            m_drawing.Alpha = 1.0 - percent / 100.0
            Return 1
        End Function

        ''' <summary>Box at left, top with width and height; mode 1 fills it, 0 outlines it.</summary>
        Public Function fin(ByVal left As Double, ByVal top As Double, ByVal width As Double, ByVal height As Double, ByVal mode As Integer) As Integer
            If m_drawing Is Nothing OrElse width < 0 OrElse height < 0 Then Return 0
            Dim box As PdfRectangle = m_drawing.Page.MediaBox
            Dim x As Double = box.X1 + left
            Dim y As Double = If(m_topLeft, box.Y2 - top - height, box.Y1 + top)
            m_drawing.Ops.AppendFormat(CultureInfo.InvariantCulture, "{0:0.###} {1:0.###} {2:0.###} {3:0.###} re {4}{5}", x, y, width, height, If(mode = 1, "f", "S"), vbLf)
            Return 1
        End Function

        ''' <summary>Puts the selected drawing on the layer and writes it onto its page.</summary>
        Public Function fmq(ByVal layer As Integer) As Integer
            If m_drawing Is Nothing OrElse layer < 1 OrElse layer > m_layers.Count Then Return 0
            Dim page As PdfPage = m_drawing.Page
            Dim properties As PdfDictionary = page.Resources.Elements.GetDictionary("/Properties")
            If properties Is Nothing Then
                properties = New PdfDictionary(m_doc)
                page.Resources.Elements("/Properties") = properties
            End If
            Dim tag As String = "/OC" & layer.ToString(CultureInfo.InvariantCulture)
            properties.Elements.SetReference(tag, m_layers(layer - 1))

            Dim state As New PdfExtGState(m_doc)
            state.NonStrokeAlpha = m_drawing.Alpha
            state.StrokeAlpha = m_drawing.Alpha
            m_doc.Internals.AddObject(state)
            Dim stateName As String = page.Resources.AddExtGState(state)

            Dim ops As String = String.Format("q{0}/OC {1} BDC{0}{2} gs{0}{3}EMC{0}Q{0}", vbLf, tag, stateName, m_drawing.Ops)
            page.Contents.AppendContent().CreateStream(Encoding.ASCII.GetBytes(ops))
            m_drawing.Ops.Length = 0
            Return 1
        End Function

        ''' <summary>Whether the layer prints: 0 shown on screen only, 1 printed too.</summary>
        Public Function fkv(ByVal layer As Integer, ByVal print As Integer) As Integer
            If layer < 1 OrElse layer > m_layers.Count Then Return 0
            Dim printState As New PdfDictionary(m_doc)
            printState.Elements.SetName("/PrintState", If(print = 0, "/OFF", "/ON"))
            Dim usage As New PdfDictionary(m_doc)
            usage.Elements("/Print") = printState
            m_layers(layer - 1).Elements("/Usage") = usage
            Return 1
        End Function

        ''' <summary>Saves the document to path; nonzero when saved.</summary>
        Public Function fjk(ByVal path As String) As Integer
            If m_locked OrElse m_doc Is Nothing Then Return 0
            Try
                m_doc.Save(path)
                Return 1
            Catch ex As Exception
                m_lastError = ex.Message
                Return 0
            End Try
        End Function

#Region "  Fonts  "

        ''' <summary>Number of fonts: those the open document uses, then those added.</summary>
        Public Function fjl() As Integer
            Return m_fonts.Count
        End Function

        ''' <summary>Id of the k-th font (from 1).</summary>
        Public Function fka(ByVal k As Integer) As Integer
            If k < 1 OrElse k > m_fonts.Count Then Return 0
            Return k
        End Function

        Public Function fml(ByVal id As Integer) As Integer
            If id < 1 OrElse id > m_fonts.Count Then Return 0
            m_font = m_fonts(id - 1)
            Return 1
        End Function

        ''' <summary>Name of the selected font.</summary>
        Public Function hdf() As String
            If m_font Is Nothing Then Return String.Empty
            Return m_font.Name
        End Function

        ''' <summary>Adds a font by name; only the standard 14 fonts and their usual aliases are
        ''' known. Returns the new id, or 0.</summary>
        Public Function fiq(ByVal name As String, ByVal options As Integer) As Integer
            Dim entry As FontEntry = LoadFont(name, False)
            If entry Is Nothing Then Return 0
            m_fonts.Add(entry)
            Return m_fonts.Count
        End Function

        Public Function fiw(ByVal size As Double) As Integer
            If size <= 0 Then Return 0
            m_textSize = size
            Return 1
        End Function

        ''' <summary>Width of text in points in the selected font and size; characters the
        ''' font's metrics lack count 0.</summary>
        Public Function hda(ByVal text As String) As Double
            If m_font Is Nothing Then Return 0
            Dim units As Double = 0
            For Each c As Char In text
                Dim w As Double
                If m_font.Widths.TryGetValue(AscW(c), w) Then units += w
            Next
            Return units * m_textSize / 1000.0
        End Function

        ''' <summary>Metrics of a standard 14 font by name or alias. A document font that is not one
        ''' of them (subset prefix dropped) is measured as Helvetica when fallback is set.</summary>
        Private Shared Function LoadFont(ByVal name As String, ByVal fallback As Boolean) As FontEntry
            Dim baseName As String = name
            Dim plus As Integer = baseName.IndexOf("+"c)
            If plus = 6 Then baseName = baseName.Substring(7)
            Dim metrics As UglyToad.PdfPig.Fonts.AdobeFontMetrics.AdobeFontMetrics = Nothing
            If Standard14.IsFontInStandard14(baseName) Then
                metrics = Standard14.GetAdobeFontMetrics(baseName)
            ElseIf fallback Then
                metrics = Standard14.GetAdobeFontMetrics(Standard14Font.Helvetica)
            Else
                Return Nothing
            End If
            Dim entry As New FontEntry With {.Name = name}
            For Each metric As UglyToad.PdfPig.Fonts.AdobeFontMetrics.AdobeFontMetricsIndividualCharacterMetric In metrics.CharacterMetrics.Values
                If metric.CharacterCode >= 0 Then entry.Widths(metric.CharacterCode) = metric.Width.X
            Next
            Return entry
        End Function

#End Region

    End Class

End Namespace
