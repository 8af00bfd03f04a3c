Option Strict On
Option Explicit On

'''<summary>
'''  The library's log texts and image file extensions (Language.resx).
'''</summary>
Friend Module Language

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("Language", GetType(Language).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend ReadOnly Property logServerStart() As String
        Get
            Return ResourceManager.GetString("logServerStart", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property logClientInData() As String
        Get
            Return ResourceManager.GetString("logClientInData", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property httpCmdOK() As String
        Get
            Return ResourceManager.GetString("httpCmdOK", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property logServerCallbackFehler() As String
        Get
            Return ResourceManager.GetString("logServerCallbackFehler", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property logServerThreadFehler() As String
        Get
            Return ResourceManager.GetString("logServerThreadFehler", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property logClientSendPipe() As String
        Get
            Return ResourceManager.GetString("logClientSendPipe", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property logClientTimeout() As String
        Get
            Return ResourceManager.GetString("logClientTimeout", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property logClientRecvPipe() As String
        Get
            Return ResourceManager.GetString("logClientRecvPipe", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property graphicFrameNotExist() As String
        Get
            Return ResourceManager.GetString("graphicFrameNotExist", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property biFileExtension() As String
        Get
            Return ResourceManager.GetString("biFileExtension", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property colorFileExtension() As String
        Get
            Return ResourceManager.GetString("colorFileExtension", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property biTiffFileExtension() As String
        Get
            Return ResourceManager.GetString("biTiffFileExtension", resourceCulture)
        End Get
    End Property
End Module
