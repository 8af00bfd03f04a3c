Namespace NClassifier.Bayesian
    ''' <summary>
    ''' Thrown by the word stores when the database can't be read or written.
    ''' </summary>
    Public Class WordsDataSourceException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class
End Namespace
