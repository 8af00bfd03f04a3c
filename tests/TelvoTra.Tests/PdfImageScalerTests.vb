Imports System.Drawing
Imports System.Drawing.Imaging

Public Class PdfImageScalerTests
    <Fact>
    Public Sub ScalesAnIndexedImageFileToFitKeepingItsAspect()
        Dim imageFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
        Using source As New Bitmap(800, 400, PixelFormat.Format8bppIndexed)
            source.Save(imageFile, ImageFormat.Png)
        End Using
        Dim scaler As TelvoTra.RsPDFAnalyser.IImageScaler = New PdfImageScaler()
        scaler.SetSourceImage(imageFile)
        scaler.ScaleImage(200, 200)
        Assert.Equal(New Size(200, 100), scaler.GetScaledImage().Size)
        IO.File.Delete(imageFile)
    End Sub
End Class
