''' <summary>
''' Progress of a long job, counted in steps: part 002's ProgressData under the names part 001
''' calls.
''' </summary>
Public Class ProcessingOptions
    Inherits TelvoTra.Utils.ProgressData

    Public Sub SetTotal(ByVal nTotal As Integer)
        Maximum = nTotal
    End Sub

    Public Sub StepForward()
        Progress()
    End Sub

    Public Function GetPercentage() As Integer
        Return Percentage
    End Function
End Class
