Imports System.Data.SQLite
Imports System.Threading
Imports NClassifier.Bayesian

Public Class CachedDataSourceTests
    Private ReadOnly file As String = Path.GetTempFileName()

    Public Sub New()
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.GetTempPath())
    End Sub

    Private Function Open() As CachedDataSource
        Dim store As New CachedDataSource(New FastSQLiteConnectionManager(New SQLiteConnection("Data Source=" & file), False))
        store.Init()
        Return store
    End Function

    <Fact>
    Public Sub FirstInitOnNewDatabaseTeachesAndReloadsCounts()
        Dim store As CachedDataSource = Open()
        Assert.True(store.IsInitialized())
        Assert.False(store.IsChanged())
        store.AddMatch("7", "invoice")
        store.AddMatch("7", "invoice")
        store.AddNonMatch("7", "invoice")
        store.AddMatch("3", "total")
        Assert.True(store.IsChanged())
        Assert.Equal(2, store.GetCachedCategoryCount())
        Dim reloaded As CachedDataSource = Open()
        Dim wp As WordProbability = reloaded.GetWordProbability("7", "invoice")
        Assert.Equal(2L, wp.MatchingCount)
        Assert.Equal(1L, wp.NonMatchingCount)
        Assert.Equal(0L, reloaded.GetWordProbability("3", "invoice").MatchingCount)
        Assert.Equal(2, reloaded.GetCachedCategoryCount())
        Assert.False(reloaded.IsChanged())
    End Sub

    <Fact>
    Public Sub CommittedTeachingIsStoredAndRolledBackTeachingIsNot()
        Dim store As CachedDataSource = Open()
        store.BeginTransaction()
        store.AddMatch("7", "kept")
        store.CommitTransaction()
        store.BeginTransaction()
        store.AddMatch("7", "dropped")
        store.RollbackTransaction()
        Dim reloaded As CachedDataSource = Open()
        Assert.Equal(1L, reloaded.GetWordProbability("7", "kept").MatchingCount)
        Assert.Equal(0L, reloaded.GetWordProbability("7", "dropped").MatchingCount)
    End Sub

    <Fact>
    Public Sub FailedCommitIsReportedAndCanBeRolledBack()
        Open().AddMatch("7", "kept")
        Dim store As New CachedDataSource(New FastSQLiteConnectionManager(New SQLiteConnection("Data Source=" & file & ";Default Timeout=1"), False))
        store.Init()
        store.BeginTransaction()
        store.AddMatch("7", "late")
        Using reader As New SQLiteConnection("Data Source=" & file)
            reader.Open()
            Using cmd As New SQLiteCommand("SELECT * FROM NClassifier_Words", reader)
                Using dr As SQLiteDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Throws(Of WordsDataSourceException)(Sub() store.CommitTransaction())
                End Using
            End Using
        End Using
        store.RollbackTransaction()
        Assert.Equal(0L, Open().GetWordProbability("7", "late").MatchingCount)
    End Sub

    <Fact>
    Public Sub LoadThatFailsPartwayIsNotInitialized()
        Open().AddMatch("7", "invoice")
        Using conn As New SQLiteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SQLiteCommand("INSERT INTO NClassifier_Words VALUES ('total', 7, 'many', 0)", conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim store As CachedDataSource = Open()
        Assert.False(store.IsInitialized())
        Assert.Equal(0, store.GetCachedCategoryCount())
    End Sub

    <Fact>
    Public Sub ClassifiableFlagDropsAndReloadsTheCategory()
        Dim store As CachedDataSource = Open()
        store.AddMatch("5", "invoice")
        Assert.Equal(0, store.IsClassifiable(5))
        Assert.True(store.SetClassifiable(5, True))
        Assert.Equal(1, store.IsClassifiable(5))
        Assert.True(store.SetClassifiable(5, False))
        Assert.Equal(0, store.IsClassifiable(5))
        Assert.Equal(0, store.GetCachedCategoryCount())
        Assert.True(store.SetClassifiable(5, True))
        Assert.Equal(1L, store.GetWordProbability("5", "invoice").MatchingCount)
    End Sub

    <Fact>
    Public Sub CancelStopsALoadWhoseRemainingTimeIsReported()
        Dim seed As CachedDataSource = Open()
        Using conn As New SQLiteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SQLiteCommand("WITH RECURSIVE n(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM n WHERE x < 100000) " &
                                           "INSERT INTO NClassifier_Words SELECT 'w' || x, x % 10, 1, 0 FROM n", conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Open()
        Dim store As New CachedDataSource(New FastSQLiteConnectionManager(New SQLiteConnection("Data Source=" & file), False))
        Dim loader As New Thread(AddressOf store.Init)
        loader.Start()
        Dim remaining As Integer = store.SecondsRemaining()
        While remaining < 1 AndAlso loader.IsAlive
            remaining = store.SecondsRemaining()
        End While
        store.Cancel()
        loader.Join()
        Assert.True(remaining >= 1)
        Assert.True(store.HasBeenCanceled())
        Assert.False(store.IsInitialized())
        Assert.Equal(0, store.GetCachedCategoryCount())
    End Sub
End Class
