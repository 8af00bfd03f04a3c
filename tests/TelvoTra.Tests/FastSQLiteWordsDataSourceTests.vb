Imports System.Data.SQLite
Imports NClassifier.Bayesian

Public Class FastSQLiteWordsDataSourceTests
    Public Sub New()
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.GetTempPath())
    End Sub

    Private Shared Function NewManager(ByVal file As String) As FastSQLiteConnectionManager
        Return New FastSQLiteConnectionManager(New SQLiteConnection("Data Source=" & file), False)
    End Function

    <Fact>
    Public Sub CountsMatchesAndNonMatchesPerCategory()
        Dim file As String = Path.GetTempFileName()
        Dim store As New FastSQLiteWordsDataSource(NewManager(file))
        store.AddMatch("7", "invoice")
        store.AddMatch("7", "invoice")
        store.AddNonMatch("7", "invoice")
        store.AddMatch("total")
        Dim wp As WordProbability = store.GetWordProbability("7", "invoice")
        Assert.Equal(2L, wp.MatchingCount)
        Assert.Equal(1L, wp.NonMatchingCount)
        Assert.Equal(0L, store.GetWordProbability("8", "invoice").MatchingCount)
        Assert.Equal(1L, store.GetWordProbability("total").MatchingCount)
        store.CloseConnection()
    End Sub
End Class
