Imports System.Drawing
Imports System.Drawing.Imaging

Public Class ImageFileHelperTests
    <Fact>
    Public Sub ExtractPageToFileWritesPngForOneBitAndJpegOtherwise()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim mono As String = Path.Combine(folder, "mono.png")
        Dim color As String = Path.Combine(folder, "color.png")
        Using bmp As New Bitmap(40, 20, PixelFormat.Format1bppIndexed)
            bmp.Save(mono, ImageFormat.Png)
        End Using
        Using bmp As New Bitmap(40, 20, PixelFormat.Format24bppRgb)
            bmp.Save(color, ImageFormat.Png)
        End Using
        Dim first As String = ImageFileHelper.ExtractPageToFile(mono, folder, 1)
        Dim second As String = ImageFileHelper.ExtractPageToFile(mono, folder, 1)
        Assert.NotEqual(first, second)
        Using img As Image = Image.FromFile(second)
            Assert.Equal(ImageFormat.Png, img.RawFormat)
        End Using
        Using img As Image = Image.FromFile(ImageFileHelper.ExtractPageToFile(color, folder, 0))
            Assert.Equal(ImageFormat.Jpeg, img.RawFormat)
        End Using
        Assert.Throws(Of ArgumentException)(Function() ImageFileHelper.ExtractPageToFile(color, folder, 2))
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SaveWithFormatFallsBackToPng()
        Dim name As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Using bmp As New Bitmap(10, 10, PixelFormat.Format24bppRgb)
            Dim jpeg As String = ImageFileHelper.SaveWithFormat(bmp, name, ImageFormat.Jpeg)
            Dim tiff As String = ImageFileHelper.SaveWithFormat(bmp, name, ImageFormat.Tiff)
            Using img As Image = Image.FromFile(jpeg)
                Assert.Equal(ImageFormat.Jpeg, img.RawFormat)
            End Using
            Using img As Image = Image.FromFile(tiff)
                Assert.Equal(ImageFormat.Png, img.RawFormat)
            End Using
            File.Delete(jpeg)
            File.Delete(tiff)
        End Using
    End Sub
End Class
