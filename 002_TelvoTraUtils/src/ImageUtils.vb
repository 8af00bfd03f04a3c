''' <summary>
''' Converts one page of an image file into a new file inside a fresh folder from
''' CFileHelper.GetRsTempRandomDirectory and returns the new path, which RemoveTemporaryFile can
''' later delete together with that folder. A page number above the frame count throws
''' ArgumentException. A positive number selects frame nPageNumber - 1, so page 1 is the first
''' frame, while 0 or less keeps the first frame. One-bit indexed images are saved as PNG and all
''' others as JPEG, under the source's base name with the new extension. GetEncoderInfo returns the
''' first installed encoder whose MIME type matches exactly, or Nothing.
''' </summary>
Public Class ImageUtils


#Region "Shared Methods"

    Public Shared Function ConvertImageFileForImport(ByVal sFilename As String, _
                                                     ByVal nPageNumber As Integer) As String
        Using imgSource As Image = Image.FromFile(sFilename)
            Dim nFrameCounts As Integer = imgSource.GetFrameCount(Imaging.FrameDimension.Page)
            If (nPageNumber > nFrameCounts) Then
                Throw New ArgumentException(String.Format("PageNumber {0} > Nr Of pages in image! {1}", _
                                                          nPageNumber, nFrameCounts))
            End If
            If (nPageNumber > 0) Then
                imgSource.SelectActiveFrame(Imaging.FrameDimension.Page, nPageNumber - 1)
            End If
            Dim sTempPath As String = CFileHelper.GetRsTempRandomDirectory


            Dim sTargetExtension As String
            Dim ImageFormat As Imaging.ImageFormat
            If imgSource.PixelFormat = Imaging.PixelFormat.Format1bppIndexed Then
                sTargetExtension = ".PNG"
                ImageFormat = Imaging.ImageFormat.Png

            Else
                sTargetExtension = ".JPG"
                ImageFormat = Imaging.ImageFormat.Jpeg
            End If
            Dim sNewFilename As String = System.IO.Path.GetFileNameWithoutExtension(sFilename) + sTargetExtension

            sNewFilename = CFileHelper.CombinePath(sTempPath, sNewFilename)

            imgSource.Save(sNewFilename, ImageFormat)
            imgSource.Dispose()
            Return sNewFilename
        End Using

    End Function

    Public Shared Function GetEncoderInfo(ByVal mimeType As String) As Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders() As Imaging.ImageCodecInfo
        encoders = Imaging.ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function
#End Region

End Class
