Imports System.Data.Odbc
Imports NClassifier.Bayesian

Public Class FastOdbcWordsDataSourceTests
    Public Sub New()
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.GetTempPath())
    End Sub

    <Fact>
    Public Sub CountsWordsAndStoresFlagsThroughOdbc()
        Dim file As String = Path.GetTempFileName()
        Dim conn As New OdbcConnection("Driver=SQLite3;Database=" & file)
        Dim store As New FastOdbcWordsDataSource(New FastOdbcConnectionManager(conn, False), "words", "word", "category", "matchcount", "nonmatchcount")
        store.AddMatch("7", "invoice")
        store.AddMatch("7", "invoice")
        store.AddNonMatch("7", "invoice")
        store.AddNonMatch("total")
        Assert.Equal(2L, store.GetWordProbability("7", "invoice").MatchingCount)
        Assert.Equal(1L, store.GetWordProbability("7", "invoice").NonMatchingCount)
        Assert.Equal(1L, store.GetWordProbability("total").NonMatchingCount)
        Assert.True(store.SetClassifiable(5, True))
        Assert.True(store.SetClassifiable(5, False))
        Using cmd As New OdbcCommand("select count(*), max(ischangeclassifier) from classifier where folder_id=5", conn)
            Using dr As OdbcDataReader = cmd.ExecuteReader()
                Assert.True(dr.Read())
                Assert.Equal(1, CInt(dr(0)))
                Assert.Equal(0, CInt(dr(1)))
            End Using
        End Using
        store.CloseConnection()
        IO.File.Delete(file)
    End Sub
End Class
