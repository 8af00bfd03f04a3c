Imports Microsoft.Win32, System.IO, System.Runtime.InteropServices

Namespace TelvoTra.Utils
Public Class IconExtraction
    ''' <summary>
    ''' return BB image.
    ''' </summary>
    Private Shared Function ConvertToPngFixForTransparency(ByVal icon As IntPtr) As System.Drawing.Image
        ' Use MemoryStream to load the Icon and fix for transparency
        Dim ms As New MemoryStream()
        ' Efficient via clone
        Using ico = CType(System.Drawing.Icon.FromHandle(icon).Clone(), System.Drawing.Icon), bmp = ico.ToBitmap()
            ' The icon is cloned from the handle and drawn into a PNG in memory. The image then no
            ' longer depends on the handle, so callers may destroy the handle right after.
            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        End Using

        ' The MemoryStream isn't disposed because Image.FromStream needs its stream to stay open
        ' for as long as the image lives.
        Return System.Drawing.Image.FromStream(ms)
    End Function

    Public Shared Function GetShellIcon(ByVal nIconIndex As Integer, ByVal iconType As API.IconTypes) As System.Drawing.Image
        ' The index refers to the icon resources of shell32.dll.
        Return ExtractIconFromFile("shell32.dll", nIconIndex, iconType)
    End Function

    ''' <summary>
    ''' Extracts one large or small icon at nIconIndex. Any other iconType leaves nRet at 0 and
    ''' returns Nothing, as a missing icon does. The handle is destroyed in Finally even if
    ''' conversion fails, and failures are rethrown as ApplicationException.
    ''' </summary>
    Public Shared Function ExtractIconFromFile(ByVal sFileName As String, ByVal nIconIndex As Integer, ByVal iconType As API.IconTypes) As System.Drawing.Image
        Dim nRet As Integer = 0
        Dim icons() As IntPtr = {System.IntPtr.Zero}
        Dim extractedIcon As System.Drawing.Image = Nothing

        Try
            If iconType = API.IconTypes.Large Then
                nRet = API.ExtractIconEx(sFileName, nIconIndex, icons, Nothing, 1)
            ElseIf iconType = API.IconTypes.Small Then
                nRet = API.ExtractIconEx(sFileName, nIconIndex, Nothing, icons, 1)
            End If

            If nRet = 1 AndAlso Not icons(0).Equals(IntPtr.Zero) Then
                extractedIcon = ConvertToPngFixForTransparency(icons(0))
            End If
        Catch ex As Exception
            Throw New ApplicationException("Unable to extract icon", ex)
        Finally
            If Not icons(0).Equals(IntPtr.Zero) Then API.DestroyIcon(icons(0))
        End Try

        Return extractedIcon
    End Function

    ''' <summary>
    ''' Tries three sources in order. First comes the registry DefaultIcon of the extension's
    ''' registered type, only when bTryRegistryAssociation is set. Next is the shell icon for the
    ''' file from SHGetFileInfo, and last is icon 0 of shell32.dll, which is also used when the file
    ''' doesn't exist.
    ''' </summary>
    Public Shared Function GetAssociatedIcon(ByVal sFileName As String, ByVal bTryRegistryAssociation As Boolean, ByVal iconType As API.IconTypes) As System.Drawing.Image
        Dim associatedIcon As System.Drawing.Image = Nothing

        If File.Exists(sFileName) Then

            Dim sExt As String = Path.GetExtension(sFileName)
            Dim bIsExe As Boolean = sExt.ToLower().Equals(".exe")

            'check registry if requested
            If bTryRegistryAssociation Then
                Try
                    ' Under HKEY_CLASSES_ROOT, the extension's default value names its type, and
                    ' that type's DefaultIcon holds "path,index". Registry.GetValue returns
                    ' Nothing for a missing key, so ToString then throws and the outer Catch skips
                    ' the registry step.
                    Dim sRegisteredApp As String = Registry.GetValue("HKEY_CLASSES_ROOT\" _
                                             + sExt, String.Empty, String.Empty).ToString()
                    If sRegisteredApp.Length > 0 Then
                        Dim sFileAssociation As String = Registry.GetValue("HKEY_CLASSES_ROOT\" _
                                             + sRegisteredApp + "\DefaultIcon", String.Empty, String.Empty).ToString()
                        If sFileAssociation.Length > 0 Then
                            'Extract icon from registered icon resource
                            Dim sFileIconLocation As String = sFileAssociation
                            Dim nIconIndex As Integer = 0
                            Try
                                ' The value is split at the last comma; for example,
                                ' "C:\app\tool.exe,2" gives index 2 and the path before the comma.
                                ' With no comma, or an index that doesn't parse, the whole string
                                ' and index 0 remain.
                                Dim nIndex As Integer = sFileAssociation.LastIndexOf(","c)
                                If nIndex >= 0 Then
                                    nIconIndex = Convert.ToInt32(sFileAssociation.Substring(nIndex + 1, sFileAssociation.Length - nIndex - 1).Trim())
                                    sFileIconLocation = ContentMatcher.CleanPath(sFileAssociation.Substring(0, nIndex))
                                End If
                            Catch
                            End Try

                            If File.Exists(sFileIconLocation) Then
                                Dim nRet As Integer = 0
                                Dim icons() As IntPtr = {System.IntPtr.Zero}
                                nRet = 0
                                If iconType = API.IconTypes.Small Then
                                    nRet = API.ExtractIconEx(sFileIconLocation, nIconIndex, Nothing, icons, 1)
                                Else
                                    nRet = API.ExtractIconEx(sFileIconLocation, nIconIndex, icons, Nothing, 1)
                                End If
                                If nRet = 1 AndAlso Not icons(0).Equals(IntPtr.Zero) Then
                                    associatedIcon = ConvertToPngFixForTransparency(icons(0))
                                End If
                                ' The handle is released right after conversion, because the PNG
                                ' copy no longer needs it.
                                If Not icons(0).Equals(IntPtr.Zero) Then API.DestroyIcon(icons(0))
                            End If

                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            'get standard icon if not already extracted
            If associatedIcon Is Nothing Then

                Dim shinfo As New API.SHFILEINFO()
                ' Both strings are pre-sized to 260 and 80 characters to match the fixed-length
                ' text fields of the Win32 SHFILEINFO structure for marshalling.
                shinfo.szDisplayName = New String(ChrW(0), 260)
                shinfo.szTypeName = New String(ChrW(0), 80)
                Dim retIcon As IntPtr
                If iconType = API.IconTypes.Small Then
                    retIcon = API.SHGetFileInfo(sFileName, 0, shinfo, System.Runtime.InteropServices.Marshal.SizeOf(shinfo), API.SHGFI_ICON Or API.SHGFI_SMALLICON)
                Else
                    retIcon = API.SHGetFileInfo(sFileName, 0, shinfo, System.Runtime.InteropServices.Marshal.SizeOf(shinfo), API.SHGFI_ICON Or API.SHGFI_LARGEICON)
                End If
                ' SHGetFileInfo hands back the icon in hIcon, which is destroyed once it has been
                ' copied.
                If Not shinfo.hIcon.Equals(IntPtr.Zero) Then
                    associatedIcon = ConvertToPngFixForTransparency(shinfo.hIcon)
                    API.DestroyIcon(shinfo.hIcon)
                End If

            End If

        End If 'file exists

        If associatedIcon Is Nothing Then
            associatedIcon = ExtractIconFromFile("shell32.dll", 0, iconType)
        End If

        Return associatedIcon
    End Function

    Public Shared Function GetIconCount(ByVal sFileName As String) As Integer
        Dim retVal As Integer = 0

        Try
            If File.Exists(sFileName) Then
                ' ExtractIconEx called with index -1 and no output arrays returns the number of
                ' icons in the file. A missing file gives 0.
                retVal = API.ExtractIconEx(sFileName, -1, Nothing, Nothing, 0)
            End If

        Catch ex As Exception
            Throw New ApplicationException("Unable to get icon count", ex)
        End Try

        Return retVal
    End Function

End Class
End Namespace
