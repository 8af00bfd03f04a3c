Imports System.Drawing
Imports System.Drawing.Imaging
Imports TelvoTra
Imports TelvoTra.Data
Imports TelvoTra.ImageHandling

Public Class ImageConverterTests
    Private Shared Function PngBytes(ByVal width As Integer, ByVal height As Integer) As Byte()
        Using bmp As New Bitmap(width, height, PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Blue)
            End Using
            Using ms As New MemoryStream()
                bmp.Save(ms, ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub ConvertsASourceToTheAskedTypeAndSize()
        Dim converter As New ImageHandling.ImageConverter(New Archive(Nothing))
        Assert.True(converter.SetImageSource(PngBytes(200, 100)))
        Using img As Image = converter.GetImageDest(ImageTypeEnum.ImageTypeJPEG)
            Assert.Equal(ImageFormat.Jpeg, img.RawFormat)
            Assert.Equal(New Size(200, 100), img.Size)
        End Using
        Using ms As New MemoryStream()
            Assert.True(converter.GetImageDest(ms, New Size(50, 50), ImageTypeEnum.ImageTypeBitmap))
            ms.Position = 0
            Using img As Image = Image.FromStream(ms)
                Assert.Equal(ImageFormat.Bmp, img.RawFormat)
                Assert.Equal(New Size(50, 25), img.Size)
            End Using
        End Using
        converter.DestroySharedConversionFactory()
    End Sub

    <Theory>
    <InlineData(False, ConversionMethodEnum.UseConversionExe)>
    <InlineData(True, ConversionMethodEnum.UseConversionExe)>
    <InlineData(False, ConversionMethodEnum.UseConversionThread)>
    Public Sub ConvertsAFileInProcessOnTheWorkerOrByTheProgram(ByVal commandLine As Boolean, ByVal method As ConversionMethodEnum)
        Dim archive As New Archive(Nothing)
        archive.Settings.UseCommandLineConversion = commandLine
        Dim converter As New ImageHandling.ImageConverter(archive)
        converter.ConversionMethod = method
        Dim source As String = Path.GetTempFileName()
        File.WriteAllBytes(source, PngBytes(30, 20))
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Assert.True(converter.ConvertImageDataToFile(source, target))
        Assert.Equal(".jpg", Path.GetExtension(target))
        Using img As Image = Image.FromFile(target)
            Assert.Equal(ImageFormat.Jpeg, img.RawFormat)
        End Using
        Assert.False(File.Exists(source))
        converter.DestroySharedConversionFactory()
        File.Delete(target)
    End Sub

    <Fact>
    Public Sub KeepsTheSourceFileWhenAskedAndFailsOnNoImage()
        Dim converter As New ImageHandling.ImageConverter(New Archive(Nothing))
        converter.PreserveSourceFiles = True
        Dim source As String = Path.GetTempFileName()
        File.WriteAllBytes(source, PngBytes(30, 20))
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Assert.True(converter.ConvertImageDataToFile(source, target))
        Assert.True(File.Exists(source))
        Dim junk As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Assert.False(converter.ConvertImageDataToFile(New Byte() {1, 2, 3}, junk))
        converter.DestroySharedConversionFactory()
        File.Delete(source)
        File.Delete(target)
    End Sub
End Class
