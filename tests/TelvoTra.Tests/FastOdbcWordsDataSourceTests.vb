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
        Assert.Equal(1, store.IsClassifiable(5))
        Assert.True(store.SetClassifiable(5, False))
        Assert.Equal(0, store.IsClassifiable(5))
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

    <Fact>
    Public Sub DefaultNamesKeepWordsAndFolderFlagsInSeparateTables()
        Dim file As String = Path.GetTempFileName()
        Dim store As New FastOdbcWordsDataSource(New FastOdbcConnectionManager(New OdbcConnection("Driver=SQLite3;Database=" & file), False))
        store.AddMatch("7", "invoice")
        Assert.True(store.SetClassifiable(5, True))
        Assert.Equal(1, store.IsClassifiable(5))
        Assert.Equal(1L, store.GetWordProbability("7", "invoice").MatchingCount)
        store.CloseConnection()
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub FailedIncrementLeavesNoInsertedRow()
        Dim file As String = Path.GetTempFileName()
        Dim conn As New OdbcConnection("Driver=SQLite3;Database=" & file)
        conn.Open()
        Using cmd As New OdbcCommand("create table words (word varchar(255), category varchar(255), matchcount int check (matchcount < 1), nonmatchcount int, primary key(word, category))", conn)
            cmd.ExecuteNonQuery()
        End Using
        Dim store As New FastOdbcWordsDataSource(New FastOdbcConnectionManager(conn, False), "words", "word", "category", "matchcount", "nonmatchcount")
        Assert.Throws(Of WordsDataSourceException)(Sub() store.AddMatch("7", "invoice"))
        Using cmd As New OdbcCommand("select count(*) from words", conn)
            Assert.Equal(0, CInt(cmd.ExecuteScalar()))
        End Using
        store.CloseConnection()
        IO.File.Delete(file)
    End Sub
End Class
