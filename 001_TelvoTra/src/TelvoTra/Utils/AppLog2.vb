''' <summary>
''' The library's one shared log.
''' </summary>
Public NotInheritable Class AppLog2
    Public Shared ReadOnly Log As New TelvoTra.Utils.Log()
End Class
