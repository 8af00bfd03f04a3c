' STAND-IN: the in-process classification engine of the "WebServices" (Expert) edition, an outside
' engine that isn't here. RsInteropClassifier reaches it only after the edition's activation gives
' a base configuration path (RegistryHelper.BuildAuthCode), which stays locked, so in this build
' it is never created. It keeps the configuration it is handed and accepts no classification: the
' engine itself is not rebuilt.
Public Class ExpertClassifier
    Private ReadOnly m_log As TelvoTra.Utils.Log
    Private m_sBaseConfig As String = String.Empty
    Private m_bCancelled As Boolean

    Public Sub New(ByVal log As TelvoTra.Utils.Log)
        m_log = log
    End Sub

    Public Sub InitDBPackAndAct(ByVal sPath As String)
        m_log.LogMessage(2, "ExpertClassifier stand-in: InitDBPackAndAct {0}", sPath)
    End Sub

    Public Sub HandleNewLibrary(ByVal sPath As String)
        m_log.LogMessage(2, "ExpertClassifier stand-in: HandleNewLibrary {0}", sPath)
    End Sub

    Public Sub LoadBaseConfig(ByVal sPath As String)
        If Not System.IO.File.Exists(sPath) AndAlso Not System.IO.Directory.Exists(sPath) Then
            Throw New System.IO.FileNotFoundException("Base configuration not found.", sPath)
        End If
        m_sBaseConfig = sPath
    End Sub

    Public Sub UnloadBaseConfig()
        m_sBaseConfig = String.Empty
    End Sub

    Public Sub CancelClassify()
        m_bCancelled = True
    End Sub

    ''' <summary>
    ''' Answers "False": without the engine no page is accepted for classification.
    ''' </summary>
    Public Function ClassifyPage(ByVal nPageId As Integer, ByVal sGroupset As String) As String
        m_bCancelled = False
        m_log.LogMessage(2, "ExpertClassifier stand-in: no engine to classify page {0} ({1}) with {2}", nPageId, sGroupset, m_sBaseConfig)
        Return Boolean.FalseString
    End Function
End Class
