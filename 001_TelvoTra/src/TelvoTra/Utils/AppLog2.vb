''' <summary>
''' The library's one shared log, reached under the names its callers use.
''' </summary>
Public NotInheritable Class AppLog2
    Public Shared ReadOnly Log As New TelvoTra.Utils.Log()

    Public Shared ReadOnly Property Logger() As TelvoTra.Utils.Log
        Get
            Return Log
        End Get
    End Property

    Public Shared ReadOnly Property ThisLog() As TelvoTra.Utils.Log
        Get
            Return Log
        End Get
    End Property

    Public Shared ReadOnly Property fny() As TelvoTra.Utils.Log
        Get
            Return Log
        End Get
    End Property
End Class
