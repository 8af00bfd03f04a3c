' STAND-IN: the outside command-line conversion program that ConversionFactory runs when the
' archive's UseCommandLineConversion setting is on. The real program is not named anywhere; this
' one converts with System.Drawing. Usage: ImageConvert <source> <target>; the target's extension
' (.png, .jpg, .bmp, .tif) picks the format. Exit code 0 on success, 1 on failure, 2 on bad usage.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Module Program
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("usage: ImageConvert <source> <target>")
            Return 2
        End If
        Try
            Using img As Image = Image.FromFile(args(0))
                img.Save(args(1), FormatOf(Path.GetExtension(args(1)).ToLowerInvariant()))
            End Using
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

    Private Function FormatOf(ByVal extension As String) As ImageFormat
        Select Case extension
            Case ".png" : Return ImageFormat.Png
            Case ".bmp" : Return ImageFormat.Bmp
            Case ".tif", ".tiff" : Return ImageFormat.Tiff
            Case Else : Return ImageFormat.Jpeg
        End Select
    End Function
End Module
