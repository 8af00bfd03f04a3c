''' <summary>The image data IImageArchive.GetScaleAndRotate hands back; nothing reads a member of it.</summary>
Public Class ImageData
End Class
