Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading
Imports TelvoTra.Data

Namespace TelvoTra
    Partial Public Class ImageHandling
        Partial Public Class ImageConverter

            ''' <summary>
            ''' The working half of ConversionFactory: it decodes the source with System.Drawing and
            ''' encodes the requested type, on the calling thread or, in thread mode, on its own STA
            ''' worker. With command-line conversion on, ConvertToFile runs the conversion program
            ''' (ImageConvert.exe in the working directory) instead.
            ''' </summary>
            Partial Friend NotInheritable Class ConversionFactory
                Private Const RequestQuit As Integer = 0
                Private Const RequestWork As Integer = 1
                Private Const ConversionProgram As String = "ImageConvert.exe"

                Private _work As Func(Of Boolean)
                Private _error As Exception

                Public Sub Clear()
                    If _destImage IsNot Nothing Then _destImage.Dispose()
                    _destImage = Nothing
                    _sourceData = Nothing
                    _sourceLength = 0
                    _destData = Nothing
                    _destLength = 0
                    _imageCount = 0
                    _sourceImageType = ImageTypeEnum.ImageTypeUnknown
                    _sourceFileName = String.Empty
                End Sub

                Public Sub SetPreserveSourceFiles(ByVal preserve As Boolean)
                    _preserveSourceFiles = preserve
                End Sub

                Public Sub SetUseCommandLineConversion(ByVal useCommandLine As Boolean)
                    _useCommandLine = useCommandLine
                End Sub

                Public Sub SetImageType(ByVal imageType As ImageTypeEnum)
                    _imageType = imageType
                End Sub

                Public Sub SetInterpolationMode(ByVal mode As System.Drawing.Drawing2D.InterpolationMode)
                    _interpolationMode = mode
                End Sub

                Public Function GetImageCount() As Integer
                    Return _imageCount
                End Function

                Public Function SetSource(ByVal data() As Byte, ByVal length As Integer) As Boolean
                    Return Execute(Function() LoadSource(data, length, String.Empty))
                End Function

                Public Function SetSource(ByVal fileName As String) As Boolean
                    Return Execute(Function()
                                       Dim data() As Byte = File.ReadAllBytes(fileName)
                                       Return LoadSource(data, data.Length, fileName)
                                   End Function)
                End Function

                ''' <summary>
                ''' Converts the file and deletes it afterwards unless source files are preserved.
                ''' The chosen extension is appended to sFileOutNoExt.
                ''' </summary>
                Public Function ConvertToFile(ByVal sFileIn As String, ByRef sFileOutNoExt As String) As Boolean
                    Dim outName As String = sFileOutNoExt
                    Dim success As Boolean = Execute(Function() ConvertFile(sFileIn, outName))
                    If success Then
                        sFileOutNoExt = outName
                        If Not _preserveSourceFiles Then File.Delete(sFileIn)
                    End If
                    Return success
                End Function

                Public Function ConvertToFile(ByVal data() As Byte, ByVal length As Integer, ByRef sFileOutNoExt As String) As Boolean
                    Dim sourceFile As String = Path.Combine(_tempDirectory, "conv" & _instanceId & "_" & Guid.NewGuid().ToString("N"))
                    Dim bytes(length - 1) As Byte
                    Array.Copy(data, bytes, length)
                    File.WriteAllBytes(sourceFile, bytes)
                    Dim outName As String = sFileOutNoExt
                    Dim success As Boolean = False
                    Try
                        success = Execute(Function() ConvertFile(sourceFile, outName))
                    Finally
                        File.Delete(sourceFile)
                    End Try
                    If success Then sFileOutNoExt = outName
                    Return success
                End Function

                Public Function GetImage() As Image
                    If Not Execute(Function() Encode(0, 0)) Then Return Nothing
                    Return Image.FromStream(New MemoryStream(_destData, 0, _destLength))
                End Function

                Public Function GetScaledImage(ByVal nWidth As Integer, ByVal nHeight As Integer) As Image
                    If Not Execute(Function() Encode(nWidth, nHeight)) Then Return Nothing
                    Return Image.FromStream(New MemoryStream(_destData, 0, _destLength))
                End Function

                Public Sub WriteImage(ByVal stream As Stream)
                    If Execute(Function() Encode(0, 0)) Then stream.Write(_destData, 0, _destLength)
                End Sub

                Public Sub WriteScaledImage(ByVal stream As Stream, ByVal nWidth As Integer, ByVal nHeight As Integer)
                    If Execute(Function() Encode(nWidth, nHeight)) Then stream.Write(_destData, 0, _destLength)
                End Sub

                Private Function LoadSource(ByVal data() As Byte, ByVal length As Integer, ByVal fileName As String) As Boolean
                    Clear()
                    Using img As Image = Image.FromStream(New MemoryStream(data, 0, length))
                        _imageCount = img.GetFrameCount(FrameDimension.Page)
                        _sourceImageType = TypeOfFormat(img.RawFormat)
                    End Using
                    _sourceData = data
                    _sourceLength = length
                    _sourceFileName = fileName
                    Return _imageCount > 0
                End Function

                ''' <summary>
                ''' Encodes the first page of the source in the requested type, scaled to fit
                ''' nWidth x nHeight when either is given, into _destData and _destImage.
                ''' </summary>
                Private Function Encode(ByVal nWidth As Integer, ByVal nHeight As Integer) As Boolean
                    If _sourceData Is Nothing Then Return False
                    If _destImage IsNot Nothing Then _destImage.Dispose()
                    _destImage = Nothing
                    Using src As Image = Image.FromStream(New MemoryStream(_sourceData, 0, _sourceLength))
                        Dim img As Image = src
                        If nWidth > 0 OrElse nHeight > 0 Then
                            Using flat As New Bitmap(src)
                                img = GenericScaler.ScaleImage(flat, nWidth, nHeight, _interpolationMode)
                            End Using
                        End If
                        Dim ms As New MemoryStream()
                        img.Save(ms, FormatOfType(ResolveType(img)))
                        If img IsNot src Then img.Dispose()
                        _destData = ms.ToArray()
                        _destLength = _destData.Length
                        _destImage = Image.FromStream(ms)
                    End Using
                    Return True
                End Function

                Private Function ConvertFile(ByVal sFileIn As String, ByRef sFileOut As String) As Boolean
                    If _useCommandLine Then
                        Dim type As ImageTypeEnum = _imageType
                        If type = ImageTypeEnum.ImageTypeAuto OrElse type = ImageTypeEnum.ImageTypeUnknown Then
                            Using img As Image = Image.FromFile(sFileIn)
                                type = ResolveType(img)
                            End Using
                        End If
                        Dim target As String = sFileOut & ExtensionOfType(type)
                        Dim info As New ProcessStartInfo(Path.Combine(_workingDirectory, ConversionProgram), """" & sFileIn & """ """ & target & """")
                        info.UseShellExecute = False
                        info.CreateNoWindow = True
                        info.WorkingDirectory = _workingDirectory
                        Using p As Process = Process.Start(info)
                            p.WaitForExit()
                            If p.ExitCode <> 0 OrElse Not File.Exists(target) Then Return False
                        End Using
                        sFileOut = target
                        Return True
                    End If
                    Dim data() As Byte = File.ReadAllBytes(sFileIn)
                    If Not LoadSource(data, data.Length, sFileIn) OrElse Not Encode(0, 0) Then Return False
                    Dim targetName As String = sFileOut & ExtensionOfType(TypeOfFormat(_destImage.RawFormat))
                    File.WriteAllBytes(targetName, _destData)
                    sFileOut = targetName
                    Return True
                End Function

                ''' <summary>
                ''' Auto (or unknown) gives lossless PNG for 1-bit images and JPEG for the rest.
                ''' </summary>
                Private Function ResolveType(ByVal img As Image) As ImageTypeEnum
                    If _imageType <> ImageTypeEnum.ImageTypeAuto AndAlso _imageType <> ImageTypeEnum.ImageTypeUnknown Then Return _imageType
                    If Image.GetPixelFormatSize(img.PixelFormat) = 1 Then Return ImageTypeEnum.ImageTypePNG
                    Return ImageTypeEnum.ImageTypeJPEG
                End Function

                Private Shared Function FormatOfType(ByVal type As ImageTypeEnum) As ImageFormat
                    Select Case type
                        Case ImageTypeEnum.ImageTypePNG : Return ImageFormat.Png
                        Case ImageTypeEnum.ImageTypeBitmap : Return ImageFormat.Bmp
                        Case ImageTypeEnum.ImageTypeTIFF : Return ImageFormat.Tiff
                        Case Else : Return ImageFormat.Jpeg
                    End Select
                End Function

                Private Shared Function ExtensionOfType(ByVal type As ImageTypeEnum) As String
                    Select Case type
                        Case ImageTypeEnum.ImageTypePNG : Return ".png"
                        Case ImageTypeEnum.ImageTypeBitmap : Return ".bmp"
                        Case ImageTypeEnum.ImageTypeTIFF : Return ".tif"
                        Case Else : Return ".jpg"
                    End Select
                End Function

                Private Shared Function TypeOfFormat(ByVal format As ImageFormat) As ImageTypeEnum
                    If format.Equals(ImageFormat.Png) Then Return ImageTypeEnum.ImageTypePNG
                    If format.Equals(ImageFormat.Jpeg) Then Return ImageTypeEnum.ImageTypeJPEG
                    If format.Equals(ImageFormat.Bmp) Then Return ImageTypeEnum.ImageTypeBitmap
                    If format.Equals(ImageFormat.Tiff) Then Return ImageTypeEnum.ImageTypeTIFF
                    Return ImageTypeEnum.ImageTypeUnknown
                End Function

                ''' <summary>
                ''' Runs the work here, or in thread mode hands it to the worker and waits for it.
                ''' </summary>
                Private Function Execute(ByVal work As Func(Of Boolean)) As Boolean
                    If Not _useConversionThread Then Return work()
                    SyncLock _syncRoot
                        While _requestPending
                            Monitor.Wait(_syncRoot)
                        End While
                        _work = work
                        _requestCode = RequestWork
                        _requestPending = True
                        Monitor.PulseAll(_syncRoot)
                        While _requestPending
                            Monitor.Wait(_syncRoot)
                        End While
                        If _error IsNot Nothing Then Throw New ApplicationException(_error.Message, _error)
                        Return _status <> 0
                    End SyncLock
                End Function

                Private Sub ConversionThreadProc()
                    SyncLock _syncRoot
                        _threadRunning = True
                        _instanceId = Thread.CurrentThread.ManagedThreadId.ToString()
                        Do
                            While Not _requestPending
                                Monitor.Wait(_syncRoot)
                            End While
                            If _requestCode = RequestQuit Then Exit Do
                            Try
                                _error = Nothing
                                _status = If(_work(), 1, 0)
                            Catch ex As Exception
                                _status = 0
                                _error = ex
                            End Try
                            _requestPending = False
                            Monitor.PulseAll(_syncRoot)
                        Loop
                        _threadRunning = False
                        _requestPending = False
                        Monitor.PulseAll(_syncRoot)
                    End SyncLock
                End Sub

                Private Sub Dispose(ByVal disposing As Boolean)
                    If _disposed Then Return
                    If _useConversionThread Then
                        SyncLock _syncRoot
                            If _threadRunning Then
                                _requestCode = RequestQuit
                                _requestPending = True
                                Monitor.PulseAll(_syncRoot)
                            End If
                        End SyncLock
                    End If
                    If disposing Then Clear()
                    _disposed = True
                End Sub
            End Class
        End Class
    End Class
End Namespace
