' Writes raster images to disk, choosing file type and compression by bit depth, with one bit per
' pixel treated as bilevel. ExtractPageToFile copies a single page of a multi-page image into a
' new PNG or JPEG file. SaveWithFormat picks an extension, and for bilevel TIFF an explicit
' encoder from FindEncoder, from the requested format and the image's bit depth.
' CreateCompressionParameter and EnsureMonochrome are standalone helpers keyed on the same
' bit-depth test.
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports TelvoTra.ImageHandling

Friend NotInheritable Class ImageFileHelper
    Friend Shared Function CreateCompressionParameter(format As PixelFormat) As EncoderParameter
        ' Bilevel images get CCITT Group 4 compression, and every other depth gets LZW; the enum
        ' value is widened to Long because EncoderParameter stores it as a 64-bit value.
        If Image.GetPixelFormatSize(format) = 1 Then
            Return New EncoderParameter(Encoder.Compression, Convert.ToInt64(EncoderValue.CompressionCCITT4))
        End If
        Return New EncoderParameter(Encoder.Compression, Convert.ToInt64(EncoderValue.CompressionLZW))
    End Function

    ''' <summary>
    ''' Frame is 1-based. A value of 0 or less keeps the first frame. The source file stays locked
    ''' from FromFile until the image is disposed at the end of the Using block, on every path.
    ''' </summary>
    Friend Shared Function ExtractPageToFile(Filename As String, OutFolder As String, Frame As Integer) As String
        Using img As Image = System.Drawing.Image.FromFile(Filename)
            Dim pages = img.GetFrameCount(FrameDimension.Page)

            ' For a three-page file, Frame 3 selects page index 2 and Frame 4 throws, with the
            ' requested and available counts in the message.
            If Frame > pages Then
                Throw New ArgumentException(String.Format(Language.graphicFrameNotExist, Frame, pages))
            ElseIf Frame > 0 Then
                img.SelectActiveFrame(FrameDimension.Page, Frame - 1)
            End If

            Dim extension As String
            Dim format As ImageFormat
            ' Bilevel pages are saved as PNG with the bilevel extension, and every other pixel
            ' format is saved as JPEG with the color extension.
            If img.PixelFormat = PixelFormat.Format1bppIndexed Then
                extension = Language.biFileExtension
                format = ImageFormat.Png
            Else
                extension = Language.colorFileExtension
                format = ImageFormat.Jpeg
            End If

            Dim tempFile As String = IO.Path.GetFileNameWithoutExtension(Filename) & extension
            ' The source file's base name plus the new extension is made unique inside OutFolder,
            ' so an existing file there is not overwritten by Save.
            tempFile = FileNameHelper.GetUniqueFileName(OutFolder, tempFile)
            img.Save(tempFile, format)

            Return tempFile
        End Using
    End Function

    Friend Shared Function FindEncoder(mimeType As String) As ImageCodecInfo
        Dim codecs() As ImageCodecInfo = ImageCodecInfo.GetImageEncoders
        ' Returns the first encoder whose MIME type matches exactly with case-sensitive string
        ' equality, or Nothing when none matches.
        For j As Integer = 0 To codecs.Length - 1
            If codecs(j).MimeType = mimeType Then
                Return codecs(j)
            End If
        Next
        Return Nothing
    End Function

    Friend Shared Function SaveWithFormat(ByVal bmp As Image, filename As String, format As ImageFormat) As String
        Dim tempFile As System.String = String.Empty
            Dim codecInfo As ImageCodecInfo = Nothing
            Dim encParams As New EncoderParameters(1)

            'Grafiktyp bestimmen und temporäre Datei bauen  
            Dim bpp As Integer = Image.GetPixelFormatSize(bmp.PixelFormat)
            ' PNG is accepted at any depth, JPEG only above one bit per pixel, and TIFF only at
            ' exactly one bit per pixel. For example, a 24-bit image requested as TIFF falls to
            ' the last branch and is saved as PNG.
            If (format.Equals(ImageFormat.Png)) Then 'PNG Bitmap 
                tempFile = (Language.biFileExtension)
            ElseIf format.Equals(ImageFormat.Jpeg) And bpp > 1 Then 'JPG Bitmap 
                tempFile = (Language.colorFileExtension)
            ElseIf format.Equals(ImageFormat.Tiff) And bpp = 1 Then 'TIFF Bitmap 
                tempFile = (Language.biTiffFileExtension)
                codecInfo = FindEncoder("image/tiff")
                ' EncoderParameters was created with one slot, and this fills it. The other
                ' branches leave it empty, which is harmless because they save through the format
                ' overload without parameters.
                encParams.Param(0) = New EncoderParameter(Encoder.Compression, Convert.ToInt64(EncoderValue.CompressionCCITT4))
            Else
                'Letzter Ausweg ist ein verlustfrei PNG
                tempFile = (Language.biFileExtension)
                ' The format is overwritten so that the saved bytes match the bilevel PNG
                ' extension chosen above.
                format = ImageFormat.Png
            End If
            'Temporäre Datei speichern
            tempFile = filename & tempFile

            ' The chosen extension was appended directly to filename, so the caller passes a path
            ' without an extension. If no TIFF encoder was found, the plain Tiff format overload
            ' is used without CCITT4.
            If codecInfo Is Nothing Then
                bmp.Save(tempFile, format)
            Else
                bmp.Save(tempFile, codecInfo, encParams)
            End If
        Return tempFile
    End Function

    Friend Shared Function EnsureMonochrome(img As Bitmap) As Bitmap
        Dim bpp As Integer = Image.GetPixelFormatSize(img.PixelFormat)
        ' Images already at one bit per pixel are returned unchanged, as the same object.
        If bpp > 1 Then
            Dim b As Bitmap = BinaryScaler.FixMonochromeImage(img)
            ' When BinaryScaler returns Nothing, the original bitmap is kept, so the caller always
            ' gets a non-Nothing result for a non-Nothing input.
            If b IsNot Nothing Then
                img = b
            End If
        End If
        Return img
    End Function
End Class
