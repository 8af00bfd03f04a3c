' Serves localized strings through a ResourceManager built once in the constructor. A failed
' lookup is logged at level 1 when a log was given, and the requested name is returned instead.
Imports System.Resources
Public Class Resource
    Private m_sResourceDir As String
    Private rsResourceManager As ResourceManager = Nothing
    Private m_log As CLog = Nothing

    Public Function GetString(ByVal sName As String) As String
        Try
            ' An unknown name yields Nothing rather than an exception, so the name itself comes
            ' back only when the lookup throws.
            GetString = rsResourceManager.GetString(sName)
        Catch ex As Exception
            If Not m_log Is Nothing Then m_log.LogMessage(1, "Resource.GetString exception {0}", ex)
            If Not m_log Is Nothing Then m_log.LogMessage(1, "Resourcestring with name '{0}' not found, resdir {1}", sName, m_sResourceDir)
            GetString = sName
        End Try
    End Function

    Public Sub New(ByVal sResourceDir As String, ByVal Log As CLog)
        MyBase.New()
        m_log = Log
        m_sResourceDir = sResourceDir
        ' Looks for "Telvotra" resource files in the given directory.
        rsResourceManager = ResourceManager.CreateFileBasedResourceManager("Telvotra", m_sResourceDir, Nothing)
    End Sub

End Class
