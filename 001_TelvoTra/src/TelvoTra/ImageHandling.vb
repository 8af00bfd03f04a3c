' Groups the program's image tools inside ImageHandling: a native-backed scaler for 1-bit bitmaps
' and a GDI+ scaler behind one IImageScaler interface, a converter that sends its work through one
' shared ConversionFactory created on first use, a multi-page TIFF builder that writes pages into
' a working file, and shared helpers for rotating and deskewing. A scaler needs SetSourceImage
' before ScaleImage, and then GetScaledImage or DrawScaledImage. BinaryScaler keeps a native
' instance handle across calls and moves pixels in and out of it as DIBs. MPageTiff keeps its
' multi-frame save open until a Save flushes it.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Math
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports TelvoTra.Data

Namespace TelvoTra
	''' <summary>
	''' Serves as a container: the nested types are public, and the shared RotateImage and Deskew
	''' are the entry points for reorienting a page image.
	''' </summary>
	Public Class ImageHandling


#Region " Classes and Structs "

		Partial Private NotInheritable Class SkewDetector
			Implements IDisposable

			Private _bitmap As Bitmap
			''' <summary>
			''' The angle grid starts at _angleStart and advances by _angleStep for _angleCount
			''' entries: 200 steps of 0.2 from -20 reach -20 + 199 * 0.2 = 19.8.
			''' </summary>
			Private _angleStart As Double = -20
			Private _angleStep As Double = 0.2
			Private _angleCount As Integer = 200
			Private _sinTable() As Double
			Private _cosTable() As Double
			Private _distanceMin As Double
			Private _distanceStep As Double = 1
			Private _distanceCount As Integer
			Private _houghMatrix() As Integer
			Private _disposed As Boolean

			''' <summary>
			''' Keeps the given bitmap without copying it. Deskew passes a new Bitmap built from its
			''' input, so the caller's image is not the one analysed.
			''' </summary>
			Public Sub New(ByVal bmp As Bitmap)
				_bitmap = bmp
			End Sub

			''' <summary>
			''' Cleans up through the Boolean overload and then stops the finalizer from running, as
			''' the usual IDisposable pattern does.
			''' </summary>
			Public Sub Dispose() Implements IDisposable.Dispose
				Dispose(True)
				GC.SuppressFinalize(Me)
			End Sub

			Friend NotInheritable Class SkewSample
				Public _peakRho As Integer
				Public _peakAngleIndex As Integer
				Public _peakVotes As Double
				Public _peakWeight As Double
			End Class
		End Class

		''' <summary>
		''' Scales 1-bit images through a native library instance that is requested on the first
		''' SetSourceImage. Every instance-based native call takes that handle as its first
		''' argument.
		''' </summary>
		Public Class BinaryScaler
			Implements IImageScaler

			''' <summary>
			''' IntPtr.Zero means no native instance has been requested yet, and GetScaledImage then
			''' returns Nothing.
			''' </summary>
			Private _instance As IntPtr = IntPtr.Zero
			''' <summary>
			''' ScaleImage compares a requested size against these fields. A request equal to them
			''' skips the native call.
			''' </summary>
			Private _scaledWidth As Integer
			Private _scaledHeight As Integer
			''' <summary>
			''' SetSourceImage records the source size here. ScaleImage uses it to fill in a missing
			''' width or height from the aspect ratio.
			''' </summary>
			Private _sourceWidth As Integer
			Private _sourceHeight As Integer

			<DllImport("RsImgLib.dll", EntryPoint:="SetImageSource", CharSet:=CharSet.Auto)>
			Private Shared Function NativeSetImageSource(ByVal hInstance As IntPtr, ByVal hDib As IntPtr) As Integer
			End Function

			<DllImport("RsImgLib.dll", EntryPoint:="SetImageSourceFromData", CharSet:=CharSet.Auto)>
			Private Shared Function NativeSetImageSourceFromData(ByVal hInstance As IntPtr, ByVal pInfoHeader As IntPtr, ByVal pBits As IntPtr, ByVal pPalette As IntPtr) As Integer
			End Function

			<DllImport("RsImgLib.dll", EntryPoint:="GetImageDest", CharSet:=CharSet.Auto)>
			Private Shared Function NativeGetImageDest(ByVal hInstance As IntPtr) As IntPtr
			End Function

			<DllImport("RsImgLib.dll", EntryPoint:="SizeImage", CharSet:=CharSet.Auto)>
			Private Shared Function NativeSizeImage(ByVal hInstance As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer) As IntPtr
			End Function

			<DllImport("RsImgLib.dll", EntryPoint:="ScaleImage", CharSet:=CharSet.Auto)>
			Private Shared Function NativeScaleImage(ByVal hInstance As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer) As IntPtr
			End Function

			''' <summary>
			''' The clip rectangle's Integer fields are widened to Long at the call.
			''' </summary>
			<DllImport("RsImgLib.dll", EntryPoint:="ScaleImageClipped", CharSet:=CharSet.Auto)>
			Private Shared Function NativeScaleImageClipped(ByVal hInstance As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nLeft As Long, ByVal nTop As Long, ByVal nClipWidth As Long, ByVal nClipHeight As Long) As IntPtr
			End Function

			<DllImport("RsImgLib.dll", EntryPoint:="PaintImageDest", CharSet:=CharSet.Auto)>
			Private Shared Function NativePaintImageDest(ByVal hInstance As IntPtr, ByVal hdc As IntPtr) As Integer
			End Function

			<DllImport("RsImgLib.dll", EntryPoint:="RequestInstance", CharSet:=CharSet.Auto)>
			Private Shared Function NativeRequestInstance() As IntPtr
			End Function

			<DllImport("RsImgLib.dll", EntryPoint:="ReleaseInstance", CharSet:=CharSet.Auto)>
			Private Shared Function NativeReleaseInstance(ByVal hInstance As IntPtr) As IntPtr
			End Function

			''' <summary>
			''' Receives a pointer to a complete BMP file image in memory. FixMonochromeImage treats
			''' the result as a GDI bitmap handle and later deletes it with DeleteObject.
			''' </summary>
			<DllImport("RsImgLib.dll", EntryPoint:="FixMonochromeImage", CharSet:=CharSet.Auto)>
			Private Shared Function NativeFixMonochromeImage(ByVal pData As IntPtr) As IntPtr
			End Function

			''' <summary>
			''' Win32 global-memory calls: the destination DIB from the native library is a global
			''' handle, which is locked to read, then unlocked and freed.
			''' </summary>
			<DllImport("kernel32.dll", EntryPoint:="GlobalFree", ExactSpelling:=True)>
			Private Shared Function GlobalFree(ByVal hMem As IntPtr) As IntPtr
			End Function

			<DllImport("kernel32.dll", EntryPoint:="GlobalLock", ExactSpelling:=True)>
			Friend Shared Function GlobalLock(ByVal hMem As IntPtr) As IntPtr
			End Function

			<DllImport("kernel32.dll", EntryPoint:="GlobalUnlock", ExactSpelling:=True)>
			Friend Shared Function GlobalUnlock(ByVal hMem As IntPtr) As Boolean
			End Function

			<DllImport("kernel32.dll", EntryPoint:="GlobalSize", ExactSpelling:=True, CharSet:=CharSet.Auto)>
			Public Shared Function GlobalSize(ByVal handle As IntPtr) As Integer
			End Function

			<DllImport("gdi32.dll", EntryPoint:="DeleteObject", ExactSpelling:=True, CharSet:=CharSet.Auto)>
			Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Integer
			End Function

			''' <summary>
			''' Copies a structure's bytes into the start of buffer by pinning the array and
			''' marshaling the structure onto its address.
			''' </summary>
			Private Shared Sub StructureToBytes(ByVal value As Object, ByVal buffer() As Byte)
				Dim size As Integer = Marshal.SizeOf(value)
				If size > buffer.Length Then
					buffer = New Byte(size) {}
				End If
				' Pinning keeps the garbage collector from moving the array while StructureToPtr
				' writes through the raw address. The pin is released straight after.
				Dim handle As GCHandle = GCHandle.Alloc(buffer, GCHandleType.Pinned)
				Dim pBuffer As IntPtr = handle.AddrOfPinnedObject()
				Marshal.StructureToPtr(value, pBuffer, False)
				handle.Free()
			End Sub

			''' <summary>
			''' Wraps a packed DIB in an in-memory BMP file so GDI+ can decode it from a stream. The
			''' handle is locked here while its bytes are read, and the caller unlocks it.
			''' </summary>
			Private Shared Function DibToBitmap(ByVal hDib As IntPtr) As Bitmap
				Dim fileHeader As New BitmapFileHeader()
				Dim pDib As IntPtr = GlobalLock(hDib)
				Dim infoHeader As BitmapInfoHeader = CType(Marshal.PtrToStructure(pDib, GetType(BitmapInfoHeader)), BitmapInfoHeader)
				' A DIB may leave its image size at zero for uncompressed data. Rows are padded to
				' 4 bytes: width 100 at 1 bpp gives (100 + 31) \ 32 * 4 = 16 bytes per row, times
				' the absolute height, because a negative height marks a top-down DIB.
				If infoHeader._imageSize = 0 Then
					infoHeader._imageSize = ((infoHeader._width * infoHeader._bitCount + 31) \ 32) * 4 * Math.Abs(infoHeader._height)
				End If
				' Depths below 16 bits carry a palette. A zero colour count means the full 2 ^
				' bitCount entries of 4 bytes each, for example 2 entries (8 bytes) at 1 bpp.
				If infoHeader._colorsUsed = 0 And infoHeader._bitCount < 16 Then
					infoHeader._colorsUsed = 1 << infoHeader._bitCount
				End If
				Dim fileHeaderSize As Integer = Marshal.SizeOf(GetType(BitmapFileHeader))
				' A packed DIB holds the header, palette and pixels back to back, so its length is
				' the sum of the three.
				Dim dibSize As Integer = infoHeader._headerSize + infoHeader._colorsUsed * 4 + infoHeader._imageSize
				Dim signature(1) As Byte
				' These two bytes are the standard BMP file signature that GDI+ checks when it
				' decodes the stream.
				signature(0) = 66
				signature(1) = 77
				fileHeader._signature = signature
				fileHeader._fileSize = fileHeaderSize + dibSize
				' Pixels start after the file header, the info header and the palette. With the
				' 14-byte packed file header, a 40-byte info header and 2 palette entries, the
				' offset is 14 + 40 + 8 = 62.
				fileHeader._pixelDataOffset = fileHeaderSize + infoHeader._headerSize + infoHeader._colorsUsed * 4
				' VB array bounds are inclusive, so this buffer is one byte longer than the file
				' size.
				Dim fileData(fileHeader._fileSize) As Byte
				StructureToBytes(fileHeader, fileData)
				' Copies the whole packed DIB directly after the file header, which completes a
				' BMP file in memory.
				Marshal.Copy(pDib, fileData, fileHeaderSize, dibSize)
				Dim ms As New MemoryStream(fileData)
				Dim tmpBitmap As New Bitmap(ms)
				' A stream-based Bitmap needs its stream for as long as the Bitmap lives. Copying
				' into a new Bitmap detaches the result, and only then are the temporary bitmap
				' and the stream closed.
				Dim result As New Bitmap(tmpBitmap)
				tmpBitmap.Dispose()
				ms.Close()
				Return result
			End Function

			Private Sub ResetState()
				_instance = IntPtr.Zero
				_scaledHeight = 0
				_scaledWidth = 0
				_sourceHeight = 0
				_sourceWidth = 0
			End Sub

			''' <summary>
			''' Clipped variant. A zero width or height is derived from the source aspect ratio:
			''' source 2000x3000, width 400 and height 0 give height 400 * 1.5 = 600. clipRect's
			''' position and size go to the native call with the target size.
			''' </summary>
			Public Sub ScaleImage(ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal clipRect As Rectangle) Implements IImageScaler.ScaleImage
				' SetSourceImage must run first. With zero source sizes, the ratio becomes NaN and
				' Convert.ToInt32 throws an OverflowException.
				If _scaledWidth <> nWidth Or _scaledHeight <> nHeight Then
					If nHeight = 0 Then
						nHeight = Convert.ToInt32(nWidth * (_sourceHeight / _sourceWidth))
					ElseIf nWidth = 0 Then
						nWidth = Convert.ToInt32(nHeight * (_sourceWidth / _sourceHeight))
					End If
					Dim hResult As IntPtr = NativeScaleImageClipped(_instance, nWidth, nHeight, clipRect.Left, clipRect.Top, clipRect.Width, clipRect.Height)
				End If
			End Sub

			''' <summary>
			''' Uses the same size handling as the clipped overload over the whole image: source
			''' 3000x2000 with height 500 and width 0 gives width 500 * 1.5 = 750.
			''' </summary>
			Public Sub ScaleImage(ByVal nWidth As Integer, ByVal nHeight As Integer) Implements IImageScaler.ScaleImage
				If _scaledWidth <> nWidth Or _scaledHeight <> nHeight Then
					If nHeight = 0 Then
						nHeight = Convert.ToInt32(nWidth * (_sourceHeight / _sourceWidth))
					ElseIf nWidth = 0 Then
						nWidth = Convert.ToInt32(nHeight * (_sourceWidth / _sourceHeight))
					End If
					Dim hResult As IntPtr = NativeScaleImage(_instance, nWidth, nHeight)
				End If
			End Sub

			''' <summary>
			''' The native library paints onto a device context, so the Graphics hands out its HDC
			''' for the call. No GDI+ drawing on g may happen until ReleaseHdc gives it back.
			''' </summary>
			Public Sub DrawScaledImage(ByVal g As Graphics) Implements IImageScaler.DrawScaledImage
				Dim hdc As IntPtr = g.GetHdc()
				NativePaintImageDest(_instance, hdc)
				g.ReleaseHdc(hdc)
			End Sub

			''' <summary>
			''' Returns Nothing when there is no instance, when the native side gives no destination
			''' DIB, or when decoding throws, because the exceptions are swallowed. The Finally
			''' blocks still run after Return bmp, so the DIB is unlocked and freed, and the
			''' returned Bitmap is an independent copy that survives this.
			''' </summary>
			Public Function GetScaledImage() As Image Implements IImageScaler.GetScaledImage
				Dim img As Image = Nothing
				If _instance <> IntPtr.Zero Then
					Dim hDib As IntPtr = IntPtr.Zero
					Try
						hDib = NativeGetImageDest(_instance)
						If hDib <> IntPtr.Zero Then
							Try
								Dim bmp As Bitmap = DibToBitmap(hDib)
								Return bmp
							Catch ex As Exception
							Finally
								GlobalUnlock(hDib)
							End Try
						End If
					Catch ex As Exception
					Finally
						' Runs on every path through the outer Try, after the inner block's
						' unlock.
						GlobalFree(hDib)
					End Try
				End If
				Return img
			End Function

			''' <summary>
			''' The Using disposes the loaded bitmap once the Bitmap overload returns, and that
			''' overload works on its own clone.
			''' </summary>
			Public Sub SetSourceImage(ByVal sFileName As String) Implements IImageScaler.SetSourceImage
				Using bmp As New Bitmap(sFileName)
					SetSourceImage(bmp)
				End Using
			End Sub

			''' <summary>
			''' Builds a BITMAPINFOHEADER from the bitmap and hands the header, the locked pixel
			''' rows and the palette to the native instance, requesting the instance on first use.
			''' Any failure, including an unsupported depth, is rethrown as an ApplicationException
			''' that carries the original exception's text.
			''' </summary>
			Public Sub SetSourceImage(ByVal bitmap As Bitmap) Implements IImageScaler.SetSourceImage
				Dim infoHeader As New BitmapInfoHeader()
				Dim pInfoHeader As IntPtr = IntPtr.Zero
				Dim bmpData As BitmapData = Nothing
				Dim pPalette As IntPtr = IntPtr.Zero
				' Working on a clone means LockBits and the Dispose in Finally only touch this
				' method's copy, never the caller's bitmap.
				Dim bmp As Bitmap = CType(bitmap.Clone(), Bitmap)
				Try
					Dim bitsPerPixel As Integer = Image.GetPixelFormatSize(bmp.PixelFormat)
					Select Case bitsPerPixel
						Case 1
							infoHeader._bitCount = 1
							infoHeader._colorsUsed = bmp.Palette.Entries.Length
							infoHeader._colorsImportant = 0
						Case 8
							infoHeader._bitCount = 8
							infoHeader._colorsUsed = bmp.Palette.Entries.Length
							infoHeader._colorsImportant = 0
						Case 24, 32
							infoHeader._bitCount = 24
							infoHeader._colorsImportant = 0
							infoHeader._colorsUsed = 0
						Case Else
							Throw New ApplicationException(String.Format(StringTable.GetString(1630968759), bmp.PixelFormat.ToString()))
					End Select
					' Whatever the Select chose, only a 1 bpp header gets past this check, so 8-,
					' 24- and 32-bit images are rejected here.
					If infoHeader._bitCount <> 1 Then
						Throw New ApplicationException(StringTable.GetString(1630968658))
					End If
					infoHeader._compression = 0
					infoHeader._height = bmp.Height
					infoHeader._width = bmp.Width
					infoHeader._planes = 1
					bmpData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, bmp.PixelFormat)
					' Stride is the padded row length that GDI+ reports, so stride times height is
					' the byte count of the locked rows at Scan0.
					infoHeader._imageSize = bmpData.Stride * bmpData.Height
					infoHeader._headerSize = Marshal.SizeOf(GetType(BitmapInfoHeader))
					' Converts DPI to pixels per metre with rounding, since 1 inch is 254/10000 m.
					' For 300 dpi: floor(300 * 10000 / 254 + 0.5) = floor(11811.52) = 11811.
					infoHeader._xPelsPerMeter = Convert.ToInt32(Math.Floor(bmp.HorizontalResolution * 10000.0 / 254.0 + 0.5))
					infoHeader._yPelsPerMeter = Convert.ToInt32(Math.Floor(bmp.VerticalResolution * 10000.0 / 254.0 + 0.5))
					' DIB palette entries are stored as blue, green, red and then a fourth byte,
					' so each Color is written in that order. White becomes FF FF FF FF.
					If bmp.Palette.Entries.Length > 0 Then
						Dim palette(bmp.Palette.Entries.Length * 4 - 1) As Byte
						For i As Integer = 0 To bmp.Palette.Entries.Length - 1
							palette(i * 4 + 0) = bmp.Palette.Entries(i).B
							palette(i * 4 + 1) = bmp.Palette.Entries(i).G
							palette(i * 4 + 2) = bmp.Palette.Entries(i).R
							palette(i * 4 + 3) = bmp.Palette.Entries(i).A
						Next
						' The palette and the header are copied into unmanaged memory so the
						' native call gets fixed pointers. Both blocks are freed in Finally.
						pPalette = Marshal.AllocHGlobal(palette.Length)
						Marshal.Copy(palette, 0, pPalette, palette.Length)
						ReDim palette(0)
					End If
					pInfoHeader = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(BitmapInfoHeader)))
					Marshal.StructureToPtr(infoHeader, pInfoHeader, True)
					' The native instance is requested once and then reused by later calls.
					If _instance = IntPtr.Zero Then
						_instance = NativeRequestInstance()
					End If
					' Scan0 points into the locked bits, which stay locked until the Finally
					' block, after this call has returned.
					NativeSetImageSourceFromData(_instance, pInfoHeader, bmpData.Scan0, pPalette)
					_sourceWidth = infoHeader._width
					_sourceHeight = infoHeader._height
				Catch ex As Exception
					Throw New ApplicationException(String.Format(StringTable.GetString(1630968680), ex.ToString()))
				Finally
					' Cleanup runs in this order: the unmanaged header, the pixel lock, the
					' palette and then the clone. Each step is guarded, so it only frees what was
					' actually set up before a failure.
					If pInfoHeader <> IntPtr.Zero Then
						Marshal.FreeHGlobal(pInfoHeader)
					End If
					If bmpData IsNot Nothing Then
						bmp.UnlockBits(bmpData)
					End If
					If pPalette <> IntPtr.Zero Then
						Marshal.FreeHGlobal(pPalette)
					End If
					If bmp IsNot Nothing Then
						bmp.Dispose()
					End If
				End Try
			End Sub

			''' <summary>
			''' Round-trips the bitmap through an in-memory BMP file, so the byte-array overload can
			''' pass a complete file image to the native library.
			''' </summary>
			Public Shared Function FixMonochromeImage(ByVal bmp As Bitmap) As Bitmap
				Dim result As Bitmap = Nothing
				Using ms As New MemoryStream()
					bmp.Save(ms, ImageFormat.Bmp)
					result = FixMonochromeImage(ms.ToArray())
					ms.Close()
				End Using
				Return result
			End Function

			''' <summary>
			''' Copies the file bytes into unmanaged memory, lets the native library return a GDI
			''' bitmap handle, turns that handle into a managed Bitmap and deletes it. Returns
			''' Nothing on any failure, because the exceptions are swallowed.
			''' </summary>
			Public Shared Function FixMonochromeImage(ByVal btImgData() As Byte) As Bitmap
				Dim result As Bitmap = Nothing
				Dim pData As IntPtr = IntPtr.Zero
				Dim hBitmap As IntPtr = IntPtr.Zero
				Try
					Dim size As Integer = btImgData.GetUpperBound(0) + 1
					pData = Marshal.AllocHGlobal(size)
					If pData <> IntPtr.Zero Then
						Marshal.Copy(btImgData, 0, pData, size)
						hBitmap = NativeFixMonochromeImage(pData)
						' The unmanaged copy is freed as soon as the native call returns, and
						' pData is zeroed so the Finally block does not free it a second time.
						Marshal.FreeHGlobal(pData)
						pData = IntPtr.Zero
						If hBitmap <> IntPtr.Zero Then
							Try
								' Image.FromHbitmap builds a managed copy, so deleting the GDI
								' handle in Finally leaves result intact.
								result = Image.FromHbitmap(hBitmap)
							Catch ex As Exception
							Finally
								DeleteObject(hBitmap)
							End Try
						End If
					End If
				Catch ex As Exception
				Finally
					If pData <> IntPtr.Zero Then
						GlobalFree(pData)
					End If
				End Try
				Return result
			End Function

			''' <summary>
			''' Pack 1 keeps the 2-byte signature and the Integer after it adjacent, which gives the
			''' 14-byte BMP file header layout.
			''' </summary>
			<StructLayout(LayoutKind.Sequential, Pack:=1)>
			Friend Structure BitmapFileHeader
				''' <summary>
				''' ByValArray with SizeConst 2 marshals the array inline as exactly two bytes.
				''' DibToBitmap fills it before marshaling.
				''' </summary>
				<MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public _signature() As Byte
				Public _fileSize As Integer
				Public _reserved1 As Short
				Public _reserved2 As Short
				Public _pixelDataOffset As Integer
			End Structure

			''' <summary>
			''' Matches the 40-byte BITMAPINFOHEADER. Every field falls on its natural 2- or 4-byte
			''' boundary, so Pack 2 adds no padding.
			''' </summary>
			<StructLayout(LayoutKind.Sequential, Pack:=2)>
			Friend Structure BitmapInfoHeader
				Public _headerSize As Integer
				Public _width As Integer
				Public _height As Integer
				Public _planes As Short
				Public _bitCount As Short
				Public _compression As Integer
				Public _imageSize As Integer
				Public _xPelsPerMeter As Integer
				Public _yPelsPerMeter As Integer
				Public _colorsUsed As Integer
				Public _colorsImportant As Integer
			End Structure
		End Class

		''' <summary>
		''' Scales with GDI+ drawing, keeping the source aspect ratio and the chosen interpolation
		''' mode. The result stays in _scaledImage until the next ScaleImage.
		''' </summary>
		Public Class GenericScaler
			Implements IImageScaler

			Private _sourceImage As Image = Nothing
			Private _scaledImage As Image = Nothing
			Private _interpolationMode As System.Drawing.Drawing2D.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default

			''' <summary>
			''' Applied to the Graphics on the next ScaleImage. Changing it does not redraw a result
			''' that already exists.
			''' </summary>
			Public Property InterpolationMode() As System.Drawing.Drawing2D.InterpolationMode
				Get
					Return _interpolationMode
				End Get
				Set(ByVal value As System.Drawing.Drawing2D.InterpolationMode)
					_interpolationMode = value
				End Set
			End Property

			''' <summary>
			''' Draws at the origin without scaling. ScaleImage must have run first, or _scaledImage
			''' is still Nothing.
			''' </summary>
			Public Sub DrawScaledImage(ByVal g As Graphics) Implements IImageScaler.DrawScaledImage
				g.DrawImage(_scaledImage, 0, 0)
			End Sub

			Public Function GetScaledImage() As Image Implements IImageScaler.GetScaledImage
				Return _scaledImage
			End Function

			''' <summary>
			''' Fits the source into nWidth by nHeight keeping its aspect ratio, then draws it
			''' shifted by -clipRect.Left and -clipRect.Top onto a bitmap the size of clipRect. Only
			''' that window of the scaled image is kept.
			''' </summary>
			Public Sub ScaleImage(ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal clipRect As Rectangle) Implements IImageScaler.ScaleImage
				Dim ratioX As Single = 0
				Dim ratioY As Single = 0
				If nWidth > 0 Then
					ratioX = Convert.ToSingle(_sourceImage.Width / nWidth)
				End If
				If nHeight > 0 Then
					ratioY = Convert.ToSingle(_sourceImage.Height / nHeight)
				End If
				Dim aspect As Double = _sourceImage.Width / _sourceImage.Height
				Dim newSize As Size
				' The axis that shrinks more decides the size: source 2000x1000 into 500x500 gives
				' ratioX 4 and ratioY 2, so width 500 and height 500 / 2 = 250. A zero argument
				' leaves its ratio at 0, so the other axis wins and the zero dimension is derived.
				If ratioX > ratioY Then
					newSize.Width = nWidth
					newSize.Height = Convert.ToInt32(nWidth / aspect)
				Else
					newSize.Height = nHeight
					newSize.Width = Convert.ToInt32(nHeight * aspect)
				End If
				' The bitmap keeps the source pixel format, and Graphics.FromImage rejects indexed
				' formats. For that reason SetSourceImage converts palette images before they get
				' here.
				_scaledImage = New Bitmap(clipRect.Width, clipRect.Height, _sourceImage.PixelFormat)
				Using g As Graphics = Graphics.FromImage(_scaledImage)
					g.InterpolationMode = _interpolationMode
					g.DrawImage(_sourceImage, -clipRect.Left, -clipRect.Top, newSize.Width, newSize.Height)
				End Using
			End Sub

			''' <summary>
			''' Shared form of the same fit, but the output bitmap is exactly the fitted size. For
			''' 1200x1600 into 600x600 the ratios are 2 and 2.67, so the Else branch sets height 600
			''' and width 600 * 0.75 = 450.
			''' </summary>
			Public Shared Function ScaleImage(ByVal sourceImage As Image, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal interpolationMode As System.Drawing.Drawing2D.InterpolationMode) As Image
				Dim ratioX As Single = 0
				Dim ratioY As Single = 0
				If nWidth > 0 Then
					ratioX = Convert.ToSingle(sourceImage.Width / nWidth)
				End If
				If nHeight > 0 Then
					ratioY = Convert.ToSingle(sourceImage.Height / nHeight)
				End If
				Dim aspect As Double = sourceImage.Width / sourceImage.Height
				Dim newSize As Size
				If ratioX > ratioY Then
					newSize.Width = nWidth
					newSize.Height = Convert.ToInt32(nWidth / aspect)
				Else
					newSize.Height = nHeight
					newSize.Width = Convert.ToInt32(nHeight * aspect)
				End If
				Dim scaled As Image = New Bitmap(newSize.Width, newSize.Height, sourceImage.PixelFormat)
				Using g As Graphics = Graphics.FromImage(scaled)
					g.InterpolationMode = interpolationMode
					g.DrawImage(sourceImage, 0, 0, newSize.Width, newSize.Height)
				End Using
				Return scaled
			End Function

			''' <summary>
			''' Runs the shared overload on the stored source with the current interpolation mode.
			''' </summary>
			Public Sub ScaleImage(ByVal nWidth As Integer, ByVal nHeight As Integer) Implements IImageScaler.ScaleImage
				_scaledImage = ScaleImage(_sourceImage, nWidth, nHeight, _interpolationMode)
			End Sub

			Public Sub SetSourceImage(ByVal sFileName As String) Implements IImageScaler.SetSourceImage
				' A copy drawn from the file is 32-bit, never indexed, and leaves the file unlocked.
				Using bmp As New Bitmap(sFileName)
					_sourceImage = New Bitmap(bmp)
				End Using
			End Sub

			''' <summary>
			''' Palette images are redrawn into a new non-indexed bitmap so ScaleImage can draw from
			''' them. Other bitmaps are kept by reference, so the caller must keep them alive and
			''' unchanged while this scaler uses them.
			''' </summary>
			Public Sub SetSourceImage(ByVal bitmap As Bitmap) Implements IImageScaler.SetSourceImage
				If bitmap.Palette IsNot Nothing AndAlso bitmap.Palette.Entries.Length > 0 Then
					_sourceImage = New Bitmap(bitmap)
				Else
					_sourceImage = bitmap
				End If
			End Sub
		End Class

		''' <summary>
		''' Forwards conversion and retrieval calls to a ConversionFactory created on first use and
		''' kept in _sharedFactory. Each method disposes its factory only when it differs from the
		''' shared one, so the source set by SetImageSource survives for the later GetImageDest
		''' calls.
		''' </summary>
		Public Class ImageConverter
			Private _archive As Archive
			Private _sharedFactory As ConversionFactory
			Private _preserveSourceFiles As Boolean
			Private _conversionMethod As ConversionMethodEnum

			''' <summary>
			''' Starts with UseConversionExe. The factory itself is only built when it is first
			''' needed.
			''' </summary>
			Public Sub New(ByVal archive As Archive)
				_archive = archive
				_sharedFactory = Nothing
				Try
					ConversionMethod = ConversionMethodEnum.UseConversionExe
				Catch ex As Exception
				End Try
			End Sub

			Public Property PreserveSourceFiles() As Boolean
				Get
					Return _preserveSourceFiles
				End Get
				Set(ByVal value As Boolean)
					_preserveSourceFiles = value
				End Set
			End Property

			''' <summary>
			''' A Static local in a Shared property is initialized once in a thread-safe way, so
			''' every caller gets the same lock object.
			''' </summary>
			Public Shared ReadOnly Property LockObject() As Object
				Get
					Static lockObj As Object = New Object()
					Return lockObj
				End Get
			End Property

			''' <summary>
			''' Read when the factory is created. A change takes effect only after
			''' CreateSharedConversionFactory runs again.
			''' </summary>
			Public Property ConversionMethod() As ConversionMethodEnum
				Get
					Return _conversionMethod
				End Get
				Set(ByVal value As ConversionMethodEnum)
					_conversionMethod = value
				End Set
			End Property

			''' <summary>
			''' Clears and disposes the shared factory, then sets the field to Nothing so the next
			''' use builds a new factory. If Clear or Dispose throws, the error is swallowed and the
			''' field keeps its old value.
			''' </summary>
			Public Sub DestroySharedConversionFactory()
				If _sharedFactory IsNot Nothing Then
					AppLog2.Log.LogMessage(2, StringTable.GetString(1630982783))
					Try
						_sharedFactory.Clear()
						_sharedFactory.Dispose()
						_sharedFactory = Nothing
					Catch ex As Exception
					End Try
				End If
			End Sub

			''' <summary>
			''' Always replaces any existing factory, so PreserveSourceFiles and the archive's
			''' command-line setting are read fresh. A source that was already set on the old
			''' factory is discarded with it.
			''' </summary>
			Public Sub CreateSharedConversionFactory()
				AppLog2.Log.LogMessage(2, StringTable.GetString(1630982658))
				DestroySharedConversionFactory()
				_sharedFactory = New ConversionFactory(_archive.WorkingDirectory, _archive.TempDirectory, ConversionMethod)
				_sharedFactory.SetPreserveSourceFiles(PreserveSourceFiles)
				_sharedFactory.SetUseCommandLineConversion(_archive.Settings.UseCommandLineConversion)
				AppLog2.Log.LogMessage(2, StringTable.GetString(1630983124), PreserveSourceFiles.ToString())
			End Sub

			''' <summary>
			''' The first caller creates the shared factory, and every later caller gets that same
			''' object back.
			''' </summary>
			Private Function GetConversionFactory() As ConversionFactory
				If _sharedFactory Is Nothing Then
					CreateSharedConversionFactory()
				End If
				Return _sharedFactory
			End Function

			''' <summary>
			''' Returns False and logs the exception if the conversion throws. sFileOutNoExt is
			''' passed ByRef straight through to the factory.
			''' </summary>
			Public Function ConvertImageDataToFile(ByVal sFileIn As String, ByRef sFileOutNoExt As String) As Boolean
				Dim factory As ConversionFactory = GetConversionFactory()
				Dim success As Boolean = False
				Try
					success = factory.ConvertToFile(sFileIn, sFileOutNoExt)
				Catch ex As Exception
					AppLog2.Log.LogMessage(1, StringTable.GetString(1630983158), ex.ToString())
				Finally
					If factory IsNot _sharedFactory Then
						factory.Dispose()
					End If
				End Try
				Return success
			End Function

			Public Function ConvertImageDataToFile(ByVal btData() As Byte, ByRef sFileOutNoExt As String) As Boolean
				Dim factory As ConversionFactory = GetConversionFactory()
				Dim success As Boolean = False
				Try
					success = factory.ConvertToFile(btData, btData.Length, sFileOutNoExt)
				Catch ex As Exception
					AppLog2.Log.LogMessage(1, StringTable.GetString(1630983044), ex.ToString())
				Finally
					If factory IsNot _sharedFactory Then
						factory.Dispose()
					End If
				End Try
				Return success
			End Function

			''' <summary>
			''' SetSourceData and SetSourceFile load a source into the shared factory, and the
			''' GetImageDest overloads then read from that same factory.
			''' </summary>
			Private Function SetSourceData(ByVal data() As Byte) As Boolean
				Dim factory As ConversionFactory = GetConversionFactory()
				Dim success As Boolean = False
				Try
					success = factory.SetSource(data, data.Length)
				Catch ex As Exception
					AppLog2.Log.LogMessage(1, StringTable.GetString(1630983044), ex.ToString())
				Finally
					If factory IsNot _sharedFactory Then
						factory.Dispose()
					End If
				End Try
				Return success
			End Function

			Private Function SetSourceFile(ByVal fileName As String) As Boolean
				Dim factory As ConversionFactory = GetConversionFactory()
				Dim success As Boolean = False
				Try
					success = factory.SetSource(fileName)
				Catch ex As Exception
					AppLog2.Log.LogMessage(1, StringTable.GetString(1630983158), ex.ToString())
				Finally
					If factory IsNot _sharedFactory Then
						factory.Dispose()
					End If
				End Try
				Return success
			End Function

			Public Function SetImageSource(ByVal sFileName As String) As Boolean
				Return SetSourceFile(sFileName)
			End Function

			Public Function SetImageSource(ByVal btRawData() As Byte) As Boolean
				Return SetSourceData(btRawData)
			End Function

			''' <summary>
			''' Asks for an image only when the factory reports at least one, and otherwise returns
			''' Nothing.
			''' </summary>
			Public Function GetImageDest(ByVal imageType As ImageTypeEnum) As Image
				Dim img As Image = Nothing
				Dim factory As ConversionFactory = GetConversionFactory()
				If factory.GetImageCount() > 0 Then
					factory.SetImageType(imageType)
					img = factory.GetImage()
				End If
				If factory IsNot _sharedFactory Then
					factory.Dispose()
				End If
				Return img
			End Function

			''' <summary>
			''' The interpolation mode is read from the archive settings on every call, so a
			''' settings change applies to the next scaled request.
			''' </summary>
			Public Function GetImageDest(ByVal scaledSize As Size, ByVal imageType As ImageTypeEnum) As Image
				Dim img As Image = Nothing
				Dim factory As ConversionFactory = GetConversionFactory()
				If factory.GetImageCount() > 0 Then
					factory.SetImageType(imageType)
					factory.SetInterpolationMode(CType(_archive.Settings.ColorInterpolationMode, System.Drawing.Drawing2D.InterpolationMode))
					img = factory.GetScaledImage(scaledSize.Width, scaledSize.Height)
				End If
				If factory IsNot _sharedFactory Then
					factory.Dispose()
				End If
				Return img
			End Function

			''' <summary>
			''' Success only means the stream is non-empty. A stream that already held data counts
			''' as a success even if nothing new was written to it.
			''' </summary>
			Public Function GetImageDest(ByVal stream As Stream, ByVal imageType As ImageTypeEnum) As Boolean
				Dim success As Boolean = False
				Dim factory As ConversionFactory = GetConversionFactory()
				If factory.GetImageCount() > 0 Then
					factory.SetImageType(imageType)
					factory.WriteImage(stream)
					success = stream.Length > 0
				End If
				If factory IsNot _sharedFactory Then
					factory.Dispose()
				End If
				Return success
			End Function

			Public Function GetImageDest(ByVal stream As Stream, ByVal scaledSize As Size, ByVal imageType As ImageTypeEnum) As Boolean
				Dim success As Boolean = False
				Dim factory As ConversionFactory = GetConversionFactory()
				If factory.GetImageCount() > 0 Then
					factory.SetImageType(imageType)
					factory.SetInterpolationMode(CType(_archive.Settings.ColorInterpolationMode, System.Drawing.Drawing2D.InterpolationMode))
					factory.WriteScaledImage(stream, scaledSize.Width, scaledSize.Height)
					success = stream.Length > 0
				End If
				If factory IsNot _sharedFactory Then
					factory.Dispose()
				End If
				Return success
			End Function

			''' <summary>
			''' Assumes the shared factory exists. Before any call has created it, _sharedFactory is
			''' Nothing and this throws a NullReferenceException.
			''' </summary>
			Public Sub Clear()
				_sharedFactory.Clear()
			End Sub

			Partial Friend NotInheritable Class ConversionFactory
				Implements IDisposable

				Private _sourceData() As Byte
				Private _sourceLength As Integer
				Private _destData() As Byte
				Private _destLength As Integer
				Private _destImage As Image
				Private _imageType As ImageTypeEnum
				Private _imageCount As Integer
				Private _sourceImageType As ImageTypeEnum
				Private _sourceFileName As String
				Private _status As Integer
				Private _syncRoot As Object
				Private _threadRunning As Boolean
				Private _requestCode As Integer
				Private _requestPending As Boolean
				Private _useConversionThread As Boolean
				Private _preserveSourceFiles As Boolean
				Private _workingDirectory As String
				Private _tempDirectory As String
				Private _interpolationMode As System.Drawing.Drawing2D.InterpolationMode
				Private _useCommandLine As Boolean
				Private _instanceId As String
				Private _disposed As Boolean = False

				''' <summary>
				''' With UseConversionThread, starts an STA worker thread and waits until it is
				''' alive. Otherwise, uses the object's hash code as its instance id.
				''' </summary>
				Public Sub New(ByVal workingDirectory As String, ByVal tempDirectory As String, ByVal conversionMethod As ConversionMethodEnum)
					_sourceData = Nothing
					_destData = Nothing
					_sourceLength = 0
					_destLength = 0
					_sourceFileName = String.Empty
					_imageType = ImageTypeEnum.ImageTypeAuto
					_syncRoot = New Object()
					_requestPending = False
					_instanceId = String.Empty
					_workingDirectory = workingDirectory
					_tempDirectory = tempDirectory
					_preserveSourceFiles = False
					_useConversionThread = (conversionMethod = ConversionMethodEnum.UseConversionThread)
					_interpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
					_useCommandLine = False
					AppLog2.Log.LogMessage(2, StringTable.GetString(1630982801), _useConversionThread.ToString())
					If _useConversionThread Then
						Dim worker As New Thread(New ThreadStart(AddressOf ConversionThreadProc))
						' The apartment state must be set before Start, because it cannot be
						' changed once the thread runs.
						worker.SetApartmentState(ApartmentState.STA)
						worker.Start()
						' Busy-waits on IsAlive, so the constructor returns only after the worker
						' has started.
						Do
						Loop While Not worker.IsAlive
						AppLog2.Log.LogMessage(1, StringTable.GetString(1630982834))
					Else
						AppLog2.Log.LogMessage(2, StringTable.GetString(1630982831))
						' The id is only set on this path. With the worker thread it stays empty.
						_instanceId = GetHashCode().ToString()
					End If
				End Sub

				Public Sub Dispose() Implements IDisposable.Dispose
					Dispose(True)
					GC.SuppressFinalize(Me)
				End Sub
			End Class
		End Class

		''' <summary>
		''' Event data for one page. The parameterless constructor gives all zeros and
		''' ImageTypeUnknown.
		''' </summary>
		Public Class ImageInformation
			Inherits EventArgs

			Public PageId As Integer
			Public DiskSize As Integer
			Public MemorySize As Integer
			Public BitsPerPixel As Integer
			Public XDPI As Integer
			Public YDPI As Integer
			Public Width As Integer
			Public Height As Integer
			Public ImageType As ImageTypeEnum

			Friend Sub New(ByVal nPageId As Integer, ByVal nDiskSize As Integer, ByVal nMemorySize As Integer, ByVal nBitsPerPixel As Integer, ByVal nXDPI As Integer, ByVal nYDPI As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal eImageType As ImageTypeEnum)
				PageId = nPageId
				DiskSize = nDiskSize
				MemorySize = nMemorySize
				BitsPerPixel = nBitsPerPixel
				XDPI = nXDPI
				YDPI = nYDPI
				Width = nWidth
				Height = nHeight
				ImageType = eImageType
			End Sub

			Friend Sub New()
				Me.New(0, 0, 0, 0, 0, 0, 0, 0, ImageTypeEnum.ImageTypeUnknown)
			End Sub
		End Class

		''' <summary>
		''' Builds or edits a multi-page TIFF through a working file on disk. Pages are appended
		''' with SaveAdd while the multi-frame save is open, and Save flushes once and then copies
		''' the file out.
		''' </summary>
		Public Class MPageTiff
			Implements IDisposable

			Private _image As Image
			Private _pageCount As Integer
			Private _fileName As String
			Private _codecInfo As ImageCodecInfo
			Private _disposed As Boolean
			Private _flushed As Boolean

			''' <summary>
			''' Wraps a working copy made by OpenImage. The page count comes from the image, and the
			''' chained constructor looks up the encoder first.
			''' </summary>
			Private Sub New(ByVal img As Image, ByVal fileName As String)
				Me.New()
				_pageCount = img.GetFrameCount(FrameDimension.Page)
				_image = img
				_fileName = fileName
			End Sub

			Public Sub New()
				' The encoder is found through a string-table key. _image being Nothing marks an
				' empty document for AddPage.
				_codecInfo = ImageFileHelper.FindEncoder(StringTable.GetString(1630938664))
				_image = Nothing
				_fileName = String.Empty
				_pageCount = 0
			End Sub

			''' <summary>
			''' Loads fileName, starts a multi-frame save into a new unique file in the same folder,
			''' and appends every remaining frame. The loaded image is returned as the open save
			''' target, and Image.FromFile keeps fileName locked while that image lives.
			''' </summary>
			Private Shared Function OpenImage(ByVal fileName As String, ByRef tempFileName As String, ByRef pageCount As Integer) As Image
				AppLog2.Log.LogMessage(3, StringTable.GetString(1630982996), fileName)
				Dim img As Image = Image.FromFile(fileName)
				Dim encParamsPage As New EncoderParameters(1)
				Dim encParamsMulti As New EncoderParameters(1)
				Dim codecInfo As ImageCodecInfo = ImageFileHelper.FindEncoder(StringTable.GetString(1630938664))
				pageCount = img.GetFrameCount(FrameDimension.Page)
				AppLog2.Log.LogMessage(3, StringTable.GetString(1630982985), pageCount)
				encParamsPage.Param(0) = New EncoderParameter(Encoder.SaveFlag, Convert.ToInt64(EncoderValue.FrameDimensionPage))
				encParamsMulti.Param(0) = New EncoderParameter(Encoder.SaveFlag, Convert.ToInt64(EncoderValue.MultiFrame))
				tempFileName = FileNameHelper.GetUniqueFileName(Path.GetDirectoryName(fileName), StringTable.GetString(1630979655), StringTable.GetString(1630978083))
				' All frames are re-saved into the working copy, and pageCount is taken from the
				' same image. The multi-frame save stays open for AddPage until Save flushes it.
				img.Save(tempFileName, codecInfo, encParamsMulti)
				' Frame 0 was written by the first Save, so pages 1 to pageCount - 1 follow. A
				' one-page file skips the loop.
				For page As Integer = 1 To pageCount - 1
					img.SelectActiveFrame(FrameDimension.Page, page)
					img.SaveAdd(img, encParamsPage)
				Next
				Return img
			End Function

			Public Shared Function FromFile(ByVal sFileName As String) As MPageTiff
				Dim tempFileName As String = String.Empty
				Dim pageCount As Integer = 0
				Dim img As Image = OpenImage(sFileName, tempFileName, pageCount)
				Return New MPageTiff(img, tempFileName)
			End Function

			''' <summary>
			''' Selects the frame on the shared image and returns a clone, so the result is
			''' independent of later selections. The active frame stays changed afterwards.
			''' </summary>
			Public Function GetPage(ByVal nIndex As Integer) As Image
				Dim dimension As New FrameDimension(_image.FrameDimensionsList(0))
				_image.SelectActiveFrame(dimension, nIndex)
				Return CType(_image.Clone(), Image)
			End Function

			''' <summary>
			''' The first page creates the working file in the temp folder and starts the
			''' multi-frame save on a clone of img. Each later page is appended as a new frame. Both
			''' paths choose the compression from the page's pixel format.
			''' </summary>
			Public Sub AddPage(ByVal img As Image)
				Dim encParams As New EncoderParameters(2)
				If _image Is Nothing Then
					AppLog2.Log.LogMessage(2, StringTable.GetString(1630983023))
					_fileName = FileNameHelper.GetUniqueFileName(Path.GetTempPath(), StringTable.GetString(1630979655), StringTable.GetString(1630978083))
					encParams.Param(0) = New EncoderParameter(Encoder.SaveFlag, Convert.ToInt64(EncoderValue.MultiFrame))
					encParams.Param(1) = ImageFileHelper.CreateCompressionParameter(img.PixelFormat)
					_image = CType(img.Clone(), Image)
					_image.Save(_fileName, _codecInfo, encParams)
					_pageCount = 1
				Else
					AppLog2.Log.LogMessage(3, StringTable.GetString(1630982918))
					encParams.Param(0) = New EncoderParameter(Encoder.SaveFlag, Convert.ToInt64(EncoderValue.FrameDimensionPage))
					encParams.Param(1) = ImageFileHelper.CreateCompressionParameter(img.PixelFormat)
					_image.SaveAdd(img, encParams)
					_pageCount += 1
				End If
			End Sub

			Public Sub Load(ByVal sFileName As String)
				' A previous image and its working file are released as Dispose does.
				If _image IsNot Nothing Then
					_image.Dispose()
					FileNameHelper.SafeDeleteFile(_fileName)
				End If
				' OpenImage writes the new working file name and page count into the fields
				' through ByRef, and the flush flag is reset for the new open save.
				_image = OpenImage(sFileName, _fileName, _pageCount)
				_flushed = False
			End Sub

			''' <summary>
			''' Ends the multi-frame save once, so the working file is complete and closed before
			''' Save copies it. No page can be added after that.
			''' </summary>
			Private Sub FlushPages()
				If _image IsNot Nothing AndAlso Not _flushed Then
					Dim encParams As New EncoderParameters(1)
					encParams.Param(0) = New EncoderParameter(Encoder.SaveFlag, Convert.ToInt64(EncoderValue.Flush))
					_image.SaveAdd(encParams)
					_flushed = True
				End If
			End Sub

			''' <summary>
			''' Copies the working file and reads the copy rather than the file itself. The bytes
			''' are then written and the stream is rewound so the caller reads from the start. With
			''' no working file, an empty array is written.
			''' </summary>
			Public Sub Save(ByVal stream As Stream)
				Dim data() As Byte = New Byte(-1) {}
				FlushPages()
				If File.Exists(_fileName) Then
					Dim copyName As String = FileNameHelper.GetTempCopyFileName(_fileName)
					File.Copy(_fileName, copyName)
					data = File.ReadAllBytes(copyName)
					File.Delete(copyName)
				End If
				stream.Write(data, 0, data.Length)
				stream.Seek(0, SeekOrigin.Begin)
			End Sub

			''' <summary>
			''' File.Copy without overwrite throws if sFileName already exists.
			''' </summary>
			Public Sub Save(ByVal sFileName As String)
				AppLog2.Log.LogMessage(2, StringTable.GetString(1630982975), sFileName)
				FlushPages()
				If File.Exists(_fileName) Then
					File.Copy(_fileName, sFileName)
				End If
			End Sub

			''' <summary>
			''' The image and the working file are released only when disposing and the file still
			''' exists. _disposed is set in both cases, so a second call does nothing.
			''' </summary>
			Protected Overridable Sub Dispose(ByVal disposing As Boolean)
				If Not _disposed Then
					If disposing AndAlso File.Exists(_fileName) Then
						_image.Dispose()
						FileNameHelper.SafeDeleteFile(_fileName)
					End If
				End If
				_disposed = True
			End Sub

			Public Sub Dispose() Implements IDisposable.Dispose
				Dispose(True)
				GC.SuppressFinalize(Me)
			End Sub
		End Class

		''' <summary>
		''' Chooses how ConversionFactory works: 1 starts a dedicated STA conversion thread, and 0
		''' does not.
		''' </summary>
		Public Enum ConversionMethodEnum As Integer
			UseConversionExe = 0
			UseConversionThread = 1
		End Enum

		''' <summary>
		''' Contract shared by both scalers: set a source, scale it, then either draw or fetch the
		''' result. In both implementations a zero dimension in ScaleImage is derived from the
		''' aspect ratio.
		''' </summary>
		Public Interface IImageScaler
			Sub ScaleImage(ByVal nWidth As Integer, ByVal nHeight As Integer)
			Sub ScaleImage(ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal clipRect As Rectangle)
			Sub DrawScaledImage(ByVal g As Graphics)
			Sub SetSourceImage(ByVal bitmap As Bitmap)
			Sub SetSourceImage(ByVal sFileName As String)
			Function GetScaledImage() As Image
		End Interface

#End Region

		''' <summary>
		''' Native conversion entry points in an ActiveX wrapper module. The result handle, size and
		''' status come back ByRef.
		''' </summary>
		<DllImport("RsAxWrapperC.ocx", EntryPoint:="ConvertImg", CharSet:=CharSet.Auto)>
		Private Shared Function ConvertImg(ByVal hSource As IntPtr, ByVal nType As Integer, ByRef hResult As IntPtr, ByRef nSize As Integer, ByRef nStatus As Short) As Boolean
		End Function

		<DllImport("RsAxWrapperC.ocx", EntryPoint:="SetLogFile", CharSet:=CharSet.Ansi)>
		Private Shared Sub SetLogFile(ByVal sFileName As String)
		End Sub

#Region " Methods "

#Region " Public "

#Region " Misc. Image Handling "

		''' <summary>
		''' A copy of img that Graphics.FromImage can draw into: a clone, or for an indexed image
		''' (which Graphics.FromImage rejects) a 32-bit bitmap of its size that keeps its resolution,
		''' where it has one (a bitmap made in memory under Mono has none).
		''' </summary>
		Private Shared Function DrawableCopy(ByVal img As Image) As Image
			' Only non-indexed images are cloned. An indexed image gets a blank bitmap of the same
			' size, because the callers paint the source into it afterwards.
			If (img.PixelFormat And PixelFormat.Indexed) = 0 Then Return CType(img.Clone(), Image)
			Dim copy As New Bitmap(img.Width, img.Height)
			If img.HorizontalResolution > 0 Then copy.SetResolution(img.HorizontalResolution, img.VerticalResolution)
			Return copy
		End Function

		''' <summary>
		''' Quarter turns use RotateFlip on a clone, which swaps width and height. Any other angle
		''' is drawn rotated about the centre onto a white canvas of the same size, so the corners
		''' are cut off and the uncovered areas stay white. Drawing errors are swallowed and leave
		''' the white canvas.
		''' </summary>
		Public Shared Function RotateImage(ByVal img As Image, ByVal angle As Single) As Image
			Dim oldFormat As ImageFormat = img.RawFormat
			Dim newImage As Image

			' Select on a Single matches exactly, so 90 uses RotateFlip while 90.5 or -90 take the
			' drawing path.
			Select Case angle
				Case 90
					newImage = CType(img.Clone(), Image)
					newImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
				Case 180
					newImage = CType(img.Clone(), Image)
					newImage.RotateFlip(RotateFlipType.Rotate180FlipNone)
				Case 270
					newImage = CType(img.Clone(), Image)
					newImage.RotateFlip(RotateFlipType.Rotate270FlipNone)
				Case Else
					newImage = DrawableCopy(img)

					' Create a new Graphics object based on the new bitmap
					Using g As Graphics = Graphics.FromImage(newImage)
						Try
							' Clear the background color
							g.FillRectangle(Brushes.White, 0, 0, img.Width, img.Height)

							' Rotate the image of the Graphics object
							g.TranslateTransform(img.Width / 2.0F, img.Height / 2.0F)
							g.RotateTransform(angle)
							g.TranslateTransform(-img.Width / 2.0F, -img.Height / 2.0F)
							g.DrawImage(img, 0, 0, img.Width, img.Height)

						Catch
							' Ignore
						End Try
					End Using
			End Select
			Return newImage
		End Function

		' This function corrects the skew of a scanned image.
		Public Shared Function Deskew(ByVal img As Image) As Image
			Dim oldFormat As ImageFormat = img.RawFormat

			Dim angle As Double = 0

			' The detector measures a copy of the image. The result is returned unchanged when the
			' angle is exactly zero, and otherwise rotated by the negative angle about the centre
			' onto a white canvas of the same size.
			Using detector As New SkewDetector(New Bitmap(img))
				angle = detector.GetSkewAngle()
			End Using
			AppLog2.Log.LogMessage(2, String.Format(StringTable.GetString(1630982354), angle))

			' Callers get their own object back here and a new one otherwise, so they cannot
			' assume the result is a separate image.
			If angle = 0 Then
				Return img
			End If

			Dim newImage As Image = DrawableCopy(img)

			' Create a new Graphics object based on the new image
			Using g As Graphics = Graphics.FromImage(newImage)
				g.FillRectangle(Brushes.White, 0, 0, img.Width, img.Height)

				' Rotate the image of the Graphics object
				g.TranslateTransform(img.Width / 2.0F, img.Height / 2.0F)
				' Rotating by -angle undoes the measured skew: a page measured at 1.5 degrees is
				' turned by -1.5 degrees.
				g.RotateTransform(Convert.ToSingle(-angle))
				g.TranslateTransform(-img.Width / 2.0F, -img.Height / 2.0F)
				g.DrawImage(img, 0, 0, img.Width, img.Height)
			End Using
			Return newImage
		End Function

#End Region

#End Region

#End Region

	End Class

End Namespace
