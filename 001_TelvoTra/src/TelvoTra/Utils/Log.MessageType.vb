Namespace TelvoTra.Utils
Partial Public Class Log
    ''' <summary>The levels LogMessage takes.</summary>
    Public Enum MessageType
        [Error] = 1
        Info = 2
        Debug = 3
    End Enum
End Class
End Namespace
