Namespace TelvoTra.Utils
''' <summary>
''' The library's file log: part 002's CLog writing to a file in the application data folder,
''' at the level set in the registry.
''' </summary>
Public Class AppLog
    Inherits CLog

    Public Sub New(ByVal sName As String, ByVal sArea As String)
        MyBase.New(sName, GetLogFilePath(sArea), RegistryHelper.GetLogLevel())
    End Sub

    ''' <summary>The data folder of the installed edition; Expert wins when both are installed.</summary>
    Public Overloads Shared Function GetAppDataPath() As String
        Return GetAppDataPath(Not String.IsNullOrEmpty(RegistrySettings.GetExpertVersion()))
    End Function

    Public Shared Function GetLogFilePathDirectory() As String
        Return GetAppDataPath()
    End Function

    Public Shared Function GetLogFilePath(ByVal sFileName As String) As String
        Return System.IO.Path.Combine(GetLogFilePathDirectory(), sFileName)
    End Function
End Class
End Namespace
