Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices

' STAND-IN: the Windows shell and user32 icon calls (shell32 ExtractIconEx and SHGetFileInfo, user32
' DestroyIcon), which don't exist on Mono. Icons come from System.Drawing's
' Icon.ExtractAssociatedIcon, which gives each existing file one icon; the handles are GDI+ icon
' handles that Icon.FromHandle reads. The shell's own library (shell32.dll) is this stand-in's
' assembly.
Public NotInheritable Class API
    Public Enum IconTypes
        Small
        Large
    End Enum

    Public Const SHGFI_ICON As Integer = &H100
    Public Const SHGFI_LARGEICON As Integer = &H0
    Public Const SHGFI_SMALLICON As Integer = &H1

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Public Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    ''' <summary>
    ''' With no arrays given, returns the number of icons in the file; otherwise puts the icon at
    ''' nIconIndex into the first entry of the large or small array and returns how many it put.
    ''' </summary>
    Public Shared Function ExtractIconEx(ByVal sFile As String, ByVal nIconIndex As Integer, ByVal phiconLarge() As IntPtr, ByVal phiconSmall() As IntPtr, ByVal nIcons As Integer) As Integer
        sFile = FindFile(sFile)
        If Not File.Exists(sFile) Then Return 0
        If phiconLarge Is Nothing AndAlso phiconSmall Is Nothing Then Return 1
        If nIconIndex <> 0 OrElse nIcons < 1 Then Return 0
        If phiconLarge IsNot Nothing Then phiconLarge(0) = IconHandle(sFile, 32)
        If phiconSmall IsNot Nothing Then phiconSmall(0) = IconHandle(sFile, 16)
        Return 1
    End Function

    Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
        Icon.FromHandle(hIcon).Dispose()
        Return True
    End Function

    ''' <summary>With SHGFI_ICON, puts the file's icon into psfi.hIcon. Returns 0 when the file is missing.</summary>
    Public Shared Function SHGetFileInfo(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
        If Not File.Exists(pszPath) Then Return IntPtr.Zero
        psfi.szDisplayName = Path.GetFileName(pszPath)
        If (uFlags And SHGFI_ICON) <> 0 Then psfi.hIcon = IconHandle(pszPath, If((uFlags And SHGFI_SMALLICON) <> 0, 16, 32))
        Return New IntPtr(1)
    End Function

    Private Shared Function FindFile(ByVal sFile As String) As String
        If Not File.Exists(sFile) AndAlso Path.GetFileName(sFile).Equals("shell32.dll", StringComparison.OrdinalIgnoreCase) Then
            Return GetType(API).Assembly.Location
        End If
        Return sFile
    End Function

    Private Shared Function IconHandle(ByVal sFile As String, ByVal nSize As Integer) As IntPtr
        Using ico As Icon = Icon.ExtractAssociatedIcon(sFile), bmp As New Bitmap(ico.ToBitmap(), nSize, nSize)
            Return bmp.GetHicon()
        End Using
    End Function
End Class
