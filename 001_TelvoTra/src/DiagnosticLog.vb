''' <summary>
''' The file log of part 001 under the name the classifier's data sources use.
''' </summary>
Public Class DiagnosticLog
    Inherits TelvoTra.Utils.AppLog

    Public Sub New(ByVal sName As String, ByVal sArea As String)
        MyBase.New(sName, sArea)
    End Sub

    Public Sub Log(ByVal nLevel As Integer, ByVal sExpression As String, ByVal ParamArray args() As Object)
        LogMessage(nLevel, sExpression, args)
    End Sub
End Class
