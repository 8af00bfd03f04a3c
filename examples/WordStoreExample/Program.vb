Imports System.Collections.Generic
Imports System.Data.SQLite
Imports System.IO
Imports NClassifier.Bayesian

''' <summary>
''' How a caller uses the libraries: teaches words to the SQLite word store and reads back how often
''' each was seen as a match, printing the share of matches.
''' WordStoreExample.exe [--db file] [--category id] [--match "words"] [--nonmatch "words"]
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        Dim cmd As CommonUtils.CommandLine
        If args.Length > 0 Then
            cmd = New CommonUtils.CommandLine(New List(Of String)(args))
        Else
            cmd = New CommonUtils.CommandLine("--match 'invoice total due' --nonmatch 'invoice newsletter'")
        End If
        Dim dbFile As String = cmd.GetParameter("db")
        If dbFile.Length = 0 Then dbFile = Path.Combine(Path.GetTempPath(), "WordStoreExample.db")
        Dim category As String = cmd.GetParameter("category")
        If category.Length = 0 Then category = "1"
        Dim matches As String() = cmd.GetParameter("match").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim nonMatches As String() = cmd.GetParameter("nonmatch").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        Using conn As New SQLiteConnection("Data Source=" & dbFile)
            conn.Open()
            Dim store As New CachedDataSource(New FastSQLiteConnectionManager(conn, False))
            store.Init()
            store.BeginTransaction()
            For Each word As String In matches
                store.AddMatch(category, word)
            Next
            For Each word As String In nonMatches
                store.AddNonMatch(category, word)
            Next
            store.CommitTransaction()

            ' A second store loads the words back from the database.
            Dim reread As New CachedDataSource(New FastSQLiteConnectionManager(conn, False))
            reread.Init()
            Console.WriteLine("{0} (category {1})", dbFile, category)
            For Each word As String In matches.Union(nonMatches)
                Dim wp As WordProbability = reread.GetWordProbability(category, word)
                Console.WriteLine("{0,-12} match {1,3}  non-match {2,3}  probability {3:0.000}", word, wp.MatchingCount, wp.NonMatchingCount, _
                                  wp.MatchingCount / Math.Max(1, wp.MatchingCount + wp.NonMatchingCount))
            Next
        End Using
    End Sub

End Module
