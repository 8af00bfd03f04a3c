' Declares a contract for scaling a source image, given as a Bitmap or a file name, to a width and
' height, and for drawing the result or returning it.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32

Namespace TelvoTra.RsPDFAnalyser
    Public Interface IImageScaler

        Sub ScaleImage(nWidth As Integer, nHeight As Integer)

        Sub DrawScaledImage(g As Graphics)

        Sub SetSourceImage(bitmap As Bitmap)

        Sub SetSourceImage(sFileName As String)

        Function GetScaledImage() As Image

    End Interface

End Namespace
