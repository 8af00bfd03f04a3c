Imports System.Drawing
Imports System.Drawing.Imaging
Imports TelvoTra.Utils

Public Class ImageUtilsTests
    Private Shared Function MakeImage(format As PixelFormat, ext As String, saveAs As ImageFormat) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ext)
        Using bmp As New Bitmap(16, 8, format)
            bmp.Save(file, saveAs)
        End Using
        Return file
    End Function

    <Fact>
    Public Sub ConvertsBilevelPagesToPngAndOthersToJpeg()
        Dim bilevel As String = MakeImage(PixelFormat.Format1bppIndexed, ".bmp", ImageFormat.Bmp)
        Dim color As String = MakeImage(PixelFormat.Format24bppRgb, ".tif", ImageFormat.Tiff)
        Dim png As String = ImageUtils.ConvertImageFileForImport(bilevel, 1)
        Dim jpg As String = ImageUtils.ConvertImageFileForImport(color, 0)
        Assert.StartsWith(CFileHelper002.GetRsTempPath(), png)
        Assert.Equal(Path.GetFileNameWithoutExtension(bilevel) & ".PNG", Path.GetFileName(png))
        Assert.Equal(Path.GetFileNameWithoutExtension(color) & ".JPG", Path.GetFileName(jpg))
        Using img As Image = Image.FromFile(png)
            Assert.Equal(ImageFormat.Png.Guid, img.RawFormat.Guid)
        End Using
        Using img As Image = Image.FromFile(jpg)
            Assert.Equal(ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
        End Using
        Assert.Equal("image/jpeg", ImageUtils.GetEncoderInfo("image/jpeg").MimeType)
        Assert.Throws(Of ArgumentException)(Sub() ImageUtils.ConvertImageFileForImport(color, 2))
        For Each f As String In {bilevel, color, png, jpg}
            File.Delete(f)
        Next
    End Sub
End Class
