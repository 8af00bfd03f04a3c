Imports System.IO
Imports System.Text.RegularExpressions
Imports TelvoTra.Utils

''' <summary>
''' File and folder names for the library's jobs, on the helpers of TelvoTra.Utils.CFileHelper.
''' </summary>
Friend NotInheritable Class FileNameHelper
    ''' <summary>A free name for sName in sFolder, as a full path.</summary>
    Public Shared Function GetUniqueFileName(ByVal sFolder As String, ByVal sName As String) As String
        Return CFileHelper.GetUniqueFileName(CFileHelper.CombinePath(sFolder, sName))
    End Function

    Public Shared Function GetUniqueFileName(ByVal sFolder As String, ByVal sPrefix As String, ByVal sExtension As String) As String
        Return GetUniqueFileName(sFolder, sPrefix & sExtension)
    End Function

    ''' <summary>A free name beside sFile for a copy of it.</summary>
    Public Shared Function GetTempCopyFileName(ByVal sFile As String) As String
        Return CFileHelper.GetUniqueFileName(sFile)
    End Function

    Public Shared Sub SafeDeleteFile(ByVal sFile As String)
        TryDeleteFile(sFile)
    End Sub

    ''' <summary>
    ''' Returns sFileName when it is free, else the next free numbered name. With
    ''' bIncreaseExistingPostFix a number the name already carries counts on instead of a second
    ''' number being added.
    ''' </summary>
    Public Shared Function GetFreeFileName(ByVal sFileName As String, ByVal bIncreaseExistingPostFix As Boolean) As String
        If bIncreaseExistingPostFix AndAlso File.Exists(sFileName) Then
            Dim sFormat As String = StringTable.GetString(1630969291)
            Dim m As Match = Regex.Match(Path.GetFileNameWithoutExtension(sFileName), "^(.*)" & Regex.Escape(sFormat).Replace("\{0}", "(\d+)") & "$")
            If m.Groups.Count = 3 AndAlso m.Success Then
                Dim n As Integer = CInt(m.Groups(2).Value)
                Dim sName As String
                Do
                    n += 1
                    sName = Path.Combine(Path.GetDirectoryName(sFileName), String.Format(m.Groups(1).Value & sFormat & Path.GetExtension(sFileName), n))
                Loop While File.Exists(sName)
                Return sName
            End If
        End If
        Return CFileHelper.GetUniqueFileName(sFileName)
    End Function

    Public Shared Function GetUniqueDirectoryName(ByVal sDirectoryName As String) As String
        Return CFileHelper.GetUniqueDirectoryName(sDirectoryName)
    End Function

    ''' <summary>Replaces each character a file name can't hold with "_".</summary>
    Public Shared Function SanitizeFileName(ByVal sFileName As String) As String
        Return CFileHelper.SanitizeFileName(sFileName, "_")
    End Function

    ''' <summary>True when the file is gone afterwards; never throws.</summary>
    Public Shared Function TryDeleteFile(ByVal sFileName As String) As Boolean
        Try
            If File.Exists(sFileName) Then File.Delete(sFileName)
            Return Not File.Exists(sFileName)
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
