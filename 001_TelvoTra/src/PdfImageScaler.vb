''' <summary>
''' Holds one source bitmap and builds a thumbnail that fits a bounding box. Callers set the source
''' with SetSourceImage, then call ScaleImage, then read or paint the result through GetScaledImage
''' or DrawScaledImage, which both use the thumbnail from the latest ScaleImage call.
''' </summary>
Friend NotInheritable Class PdfImageScaler
    Implements TelvoTra.RsPDFAnalyser.IImageScaler
    Private m_srcImage As System.Drawing.Image = Nothing
    Private m_thumbImg As System.Drawing.Image = Nothing

    Public Sub DrawScaledImage(ByVal gc As Graphics) Implements TelvoTra.RsPDFAnalyser.IImageScaler.DrawScaledImage
        gc.DrawImage(Me.m_thumbImg, 0, 0)
    End Sub

    Public Function GetScaledImage() As System.Drawing.Image Implements TelvoTra.RsPDFAnalyser.IImageScaler.GetScaledImage
        Return Me.m_thumbImg
    End Function

    Public Sub ScaleImage(ByVal maxWidth As Integer, ByVal maxHigh As Integer) Implements TelvoTra.RsPDFAnalyser.IImageScaler.ScaleImage

        ' The larger shrink factor decides which bound is reached while the aspect ratio is kept:
        ' 2000x1000 into 400x400 gives dx 5 and dy 2.5, so the width is 400 and the height is
        ' 400/2 = 200.
        Dim dx As Double = CType(m_srcImage.Width, Double) / maxWidth
        Dim dy As Double = CType(m_srcImage.Height, Double) / maxHigh
        Dim ratio As Double = CType(m_srcImage.Width, Double) / m_srcImage.Height
        Dim newSize As Size
        If (dx > dy) Then
            newSize.Width = maxWidth
            newSize.Height = Convert.ToInt32((maxWidth / ratio))

        Else
            newSize.Height = maxHigh
            newSize.Width = Convert.ToInt32((ratio * maxHigh))
        End If

        ' The thumbnail keeps the source's pixel format. Graphics.FromImage rejects indexed
        ' formats, so SetSourceImage turns paletted bitmaps into new Bitmaps first.
        m_thumbImg = New System.Drawing.Bitmap(newSize.Width, newSize.Height, m_srcImage.PixelFormat)

        Using canvas As Graphics = Graphics.FromImage(m_thumbImg)
            canvas.DrawImage(m_srcImage, 0, 0, newSize.Width, newSize.Height)
        End Using
    End Sub

    Public Sub SetSourceImage(ByVal filePath As String) Implements TelvoTra.RsPDFAnalyser.IImageScaler.SetSourceImage
        SetSourceImage(New System.Drawing.Bitmap(filePath))
    End Sub

    Public Sub SetSourceImage(ByVal bm As System.Drawing.Bitmap) Implements TelvoTra.RsPDFAnalyser.IImageScaler.SetSourceImage

        ' Non-paletted bitmaps are stored as the caller's own instance rather than as a new
        ' Bitmap.
        If bm.Palette IsNot Nothing AndAlso bm.Palette.Entries.Length > 0 Then
            m_srcImage = New System.Drawing.Bitmap(bm)
        Else
            m_srcImage = bm
        End If

    End Sub
End Class
