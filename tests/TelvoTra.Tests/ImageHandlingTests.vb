Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Reflection
Imports TelvoTra
Imports TelvoTra.ImageHandling

Public Class ImageHandlingTests
    ''' <summary>A white page with a black block in its top-left quarter.</summary>
    Private Shared Function MarkedPage(ByVal width As Integer, ByVal height As Integer) As Bitmap
        Dim bmp As New Bitmap(width, height, PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Black, 0, 0, width \ 4, height \ 4)
        End Using
        Return bmp
    End Function

    ''' <summary>A 1-bit copy: black where the source is dark.</summary>
    Private Shared Function OneBit(ByVal src As Bitmap) As Bitmap
        Dim bmp As New Bitmap(src.Width, src.Height, PixelFormat.Format1bppIndexed)
        Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.WriteOnly, bmp.PixelFormat)
        Dim rows(data.Stride * bmp.Height - 1) As Byte
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                If src.GetPixel(x, y).GetBrightness() >= 0.5 Then rows(y * data.Stride + x \ 8) = rows(y * data.Stride + x \ 8) Or CByte(&H80 >> (x Mod 8))
            Next
        Next
        Runtime.InteropServices.Marshal.Copy(rows, 0, data.Scan0, rows.Length)
        bmp.UnlockBits(data)
        Return bmp
    End Function

    Private Shared Function IsBlack(ByVal img As Image, ByVal x As Integer, ByVal y As Integer) As Boolean
        Using bmp As New Bitmap(img)
            Return bmp.GetPixel(x, y).GetBrightness() < 0.5
        End Using
    End Function

    <Fact>
    Public Sub GenericScalerFitsAOneBitFileInABoxAndClips()
        Dim file As String = Path.GetTempFileName() & ".png"
        Using page As Bitmap = OneBit(MarkedPage(200, 100))
            page.Save(file, ImageFormat.Png)
        End Using
        Dim scaler As New GenericScaler()
        scaler.SetSourceImage(file)
        scaler.ScaleImage(50, 50)
        Assert.Equal(New Size(50, 25), scaler.GetScaledImage().Size)
        ' The clip keeps the top-left 20x10 of the image scaled to 100x50: the black block.
        scaler.ScaleImage(100, 100, New Rectangle(0, 0, 20, 10))
        Assert.Equal(New Size(20, 10), scaler.GetScaledImage().Size)
        Assert.True(IsBlack(scaler.GetScaledImage(), 19, 9))
        scaler.ScaleImage(100, 100, New Rectangle(30, 20, 20, 10))
        Assert.False(IsBlack(scaler.GetScaledImage(), 0, 0))
        IO.File.Delete(file)
    End Sub

    <Theory>
    <InlineData(1000, 2000, 500, 500, 250, 500)>
    <InlineData(1000, 2000, 0, 400, 200, 400)>
    <InlineData(2000, 1000, 400, 0, 400, 200)>
    Public Sub FitInBoxKeepsTheAspect(ByVal w As Integer, ByVal h As Integer, ByVal boxW As Integer, ByVal boxH As Integer, ByVal expectW As Integer, ByVal expectH As Integer)
        Using src As New Bitmap(w, h)
            Using scaled As Image = GenericScaler.ScaleImage(src, boxW, boxH, InterpolationMode.Default)
                Assert.Equal(New Size(expectW, expectH), scaled.Size)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BinaryScalerScalesAOneBitImageThroughRsImgLib()
        Dim scaler As New BinaryScaler()
        scaler.SetSourceImage(OneBit(MarkedPage(400, 200)))
        scaler.ScaleImage(100, 0)
        Using scaled As Image = scaler.GetScaledImage()
            Assert.Equal(New Size(100, 50), scaled.Size)
            Assert.True(IsBlack(scaled, 5, 5))
            Assert.False(IsBlack(scaled, 95, 45))
        End Using
        ' The clip keeps the 50x25 at (10, 5) of the page scaled to 100x50, whose black block
        ' ends at (24, 12): drawn at the canvas origin, it is black to (14, 7) and white beyond.
        scaler.ScaleImage(100, 50, New Rectangle(10, 5, 50, 25))
        Using canvas As New Bitmap(60, 30)
            Using g As Graphics = Graphics.FromImage(canvas)
                g.Clear(Color.Red)
                scaler.DrawScaledImage(g)
            End Using
            Assert.Equal(Color.Black.ToArgb(), canvas.GetPixel(5, 3).ToArgb())
            Assert.Equal(Color.White.ToArgb(), canvas.GetPixel(20, 10).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), canvas.GetPixel(55, 28).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub FixMonochromeImageMakesAOneBitCopy()
        Using page As Bitmap = MarkedPage(64, 32)
            Using mono As Bitmap = ImageFileHelper.EnsureMonochrome(page)
                Assert.Equal(PixelFormat.Format1bppIndexed, mono.PixelFormat)
                Assert.True(IsBlack(mono, 3, 3))
                Assert.False(IsBlack(mono, 40, 20))
            End Using
        End Using
    End Sub

    <Theory>
    <InlineData(90, 149, 0)>
    <InlineData(180, 99, 149)>
    <InlineData(270, 0, 99)>
    Public Sub RotateImageTurnsByRightAngles(ByVal angle As Single, ByVal cornerX As Integer, ByVal cornerY As Integer)
        Using page As Bitmap = MarkedPage(100, 150)
            Using turned As Image = RotateImage(page, angle)
                Dim size As Size = If(angle = 180, New Size(100, 150), New Size(150, 100))
                Assert.Equal(size, turned.Size)
                Assert.True(IsBlack(turned, cornerX, cornerY))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RotateImageDrawsOtherAnglesOnWhite()
        Using page As New Bitmap(100, 100, PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.Black)
            End Using
            Using turned As Image = RotateImage(page, 45)
                Assert.Equal(page.Size, turned.Size)
                Assert.False(IsBlack(turned, 1, 1))
                Assert.True(IsBlack(turned, 50, 50))
            End Using
            ' A 1-bit scan, which Graphics.FromImage cannot draw into, turns the same way.
            Using mono As Bitmap = OneBit(page), turned As Image = RotateImage(mono, 45)
                Assert.Equal(page.Size, turned.Size)
                Assert.False(IsBlack(turned, 1, 1))
                Assert.True(IsBlack(turned, 50, 50))
            End Using
        End Using
    End Sub

    ''' <summary>A page of black bars 400 px long, turned clockwise by the given degrees.</summary>
    Private Shared Function SkewedPage(ByVal degrees As Single) As Bitmap
        Dim bmp As New Bitmap(600, 500, PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.TranslateTransform(300, 250)
            g.RotateTransform(degrees)
            g.TranslateTransform(-300, -250)
            For y As Integer = 100 To 400 Step 40
                g.FillRectangle(Brushes.Black, 100, y, 400, 8)
            Next
        End Using
        Return bmp
    End Function

    Private Shared Function MostBlackInARow(ByVal img As Image) As Integer
        Dim best As Integer = 0
        Using bmp As New Bitmap(img)
            For y As Integer = 0 To bmp.Height - 1
                Dim count As Integer = 0
                For x As Integer = 0 To bmp.Width - 1
                    If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then count += 1
                Next
                best = Math.Max(best, count)
            Next
        End Using
        Return best
    End Function

    <Fact>
    Public Sub DeskewStraightensASkewedPage()
        Using page As Bitmap = SkewedPage(3)
            Assert.True(MostBlackInARow(page) < 250)
            Using straight As Image = Deskew(page)
                Assert.True(MostBlackInARow(straight) > 380)
            End Using
            ' A 1-bit scan is straightened as well, at its own resolution.
            Using mono As Bitmap = OneBit(page)
                mono.SetResolution(300, 300)
                Using straight As Image = Deskew(mono)
                    Assert.True(MostBlackInARow(straight) > 380)
                    Assert.Equal(300.0F, straight.HorizontalResolution)
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SkewDetectorFindsTheAngleWithinAStep()
        Const degrees As Double = -7.5
        Dim detectorType As Type = GetType(ImageHandling).GetNestedType("SkewDetector", BindingFlags.NonPublic)
        Using detector As IDisposable = CType(Activator.CreateInstance(detectorType, SkewedPage(CSng(degrees))), IDisposable)
            Dim found As Double = CDbl(detectorType.GetMethod("GetSkewAngle").Invoke(detector, Nothing))
            Assert.InRange(found, degrees - 0.2, degrees + 0.2)
        End Using
    End Sub
End Class
