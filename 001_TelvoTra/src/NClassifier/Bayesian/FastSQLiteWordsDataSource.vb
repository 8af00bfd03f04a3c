' Stores per-category word counts for a Bayesian classifier in SQLite through the shared
' connection of a FastSQLiteConnectionManager. Construction makes sure the words table exists.
' AddMatch and AddNonMatch look up the word and category, insert a zeroed row when absent, then
' add one to a count; GetWordProbability reads the counts back. The four word commands are
' prepared once and reused with new values. The insert and update commands attach whatever
' transaction BeginTransaction opened, so callers group adds by calling BeginTransaction and then
' CommitTransaction or RollbackTransaction. GetCategoriesReader builds a separate folder query on
' demand.
Imports System.Text
Imports System.Data
Imports System.Data.SQLite
Namespace NClassifier.Bayesian
Public Class FastSQLiteWordsDataSource
    Implements ICategorizedWordsDataSource
    Protected categoryColumn As String
    ''' <summary>
    ''' Cast from the constructor argument; its GetConnection reopens the one shared connection when
    ''' closed, and its ReturnConnection leaves that connection open.
    ''' </summary>
    Protected connectionManager As FastSQLiteConnectionManager
    ''' <summary>
    ''' Each cached command is built and prepared on first use and bound to the connection current
    ''' at that time.
    ''' </summary>
    Private sqlCommandInsertClassifier As SQLiteCommand
    Protected matchCountColumn As String
    Protected nonMatchCountColumn As String
    Private sqlCommandGetClassifier As SQLiteCommand
    Protected tableName As String
    Private sqlCommandUpdateMatch As SQLiteCommand
    Private sqlCommandUpDateNonMatch As SQLiteCommand
    Protected wordColumn As String
    ''' <summary>
    ''' Held between BeginTransaction and CommitTransaction or RollbackTransaction and attached to
    ''' the insert and update commands; Nothing when no transaction is open.
    ''' </summary>
    Private sqlTransaction As IDbTransaction

    ''' <summary>
    ''' The values for these columns need to reflect the table layout in the database.
    ''' </summary>
    Public Sub New(ByVal conMgr As IDbConnectionManager, ByVal aTableName As String, ByVal aWordColumn As String, ByVal aCategoryColumn As String, ByVal aMatchCountColumn As String, ByVal aNonMatchCountColumn As String)
        ' CType throws InvalidCastException for any other manager type, before the table check
        ' runs.
        connectionManager = CType(conMgr, FastSQLiteConnectionManager)
        tableName = aTableName
        wordColumn = aWordColumn
        categoryColumn = aCategoryColumn
        matchCountColumn = aMatchCountColumn
        nonMatchCountColumn = aNonMatchCountColumn
        ' Creates the table under the given names if a probe select fails; errors surface as
        ' WordsDataSourceException.
        CreateWordsIfNeeded()
    End Sub

    ''' <summary>
    ''' Utilizes default values for the table layout 
    ''' </summary>
    Public Sub New(ByVal conMgr As IDbConnectionManager)
        ' Names are set before the cast and the table check, which build their SQL from them.
        tableName = "classifier"
        wordColumn = "word"
        categoryColumn = "category"
        matchCountColumn = "matchcount"
        nonMatchCountColumn = "nonmatchcount"
        connectionManager = CType(conMgr, FastSQLiteConnectionManager)
        CreateWordsIfNeeded()
    End Sub

    Public Sub BeginTransaction() Implements IWordsDataSource.BeginTransaction
        ' Any transaction still open is committed, not discarded, before a new read-committed one
        ' starts; calling BeginTransaction twice therefore keeps the first batch of adds.
        If Not (sqlTransaction Is Nothing) Then
            sqlTransaction.Commit()
        End If
        sqlTransaction = connectionManager.BeginReadCommittedTransaction
    End Sub

    Public Function GetConnectionString() As String Implements IWordsDataSource.GetConnectionString
        Return connectionManager.GetConnectionString
    End Function

    Public Sub CommitTransaction() Implements IWordsDataSource.CommitTransaction
        If Not (sqlTransaction Is Nothing) Then
            sqlTransaction.Commit()
        End If
        ' Cleared in both commit and rollback, so later commands attach no transaction and a
        ' second call does nothing.
        sqlTransaction = Nothing
    End Sub

    Public Sub RollbackTransaction() Implements IWordsDataSource.RollbackTransaction
        If Not (sqlTransaction Is Nothing) Then
            sqlTransaction.Rollback()
        End If
        sqlTransaction = Nothing
    End Sub

    Public Sub CloseConnection() Implements IWordsDataSource.CloseConnection
        ' Closes the manager's shared connection; its GetConnection reopens it on the next call,
        ' so the data source stays usable.
        connectionManager.GetConnection.Close()
    End Sub

    ''' <summary>
    ''' Increase match count
    ''' </summary>
    Public Sub AddMatch(ByVal word As String) Implements IWordsDataSource.AddMatch
        doAddWord(ICategorizedClassifierConstants.DEFAULT_CATEGORY, word, True)
    End Sub

    Public Sub AddMatch(ByVal category As String, ByVal word As String) Implements ICategorizedWordsDataSource.AddMatch
        ' A Nothing category is rejected here; the one-argument overloads pass DEFAULT_CATEGORY
        ' and skip this check.
        If category Is Nothing Then
            Throw New System.ArgumentNullException("category")
        End If
        doAddWord(category, word, True)
    End Sub

    ''' <summary>
    ''' increases non-match count
    ''' </summary>
    Public Sub AddNonMatch(ByVal word As String) Implements IWordsDataSource.AddNonMatch
        doAddWord(ICategorizedClassifierConstants.DEFAULT_CATEGORY, word, False)
    End Sub

    Public Sub AddNonMatch(ByVal category As String, ByVal word As String) Implements ICategorizedWordsDataSource.AddNonMatch
        If category Is Nothing Then
            Throw New System.ArgumentNullException("category")
        End If

        doAddWord(category, word, False)
    End Sub

#Region "private methods to help guarantee the necessary tables exist"

    ''' <summary>
    ''' Any exception from the one-row probe, TOP or LIMIT as UseTop chooses, is taken as a missing
    ''' table and triggers CREATE TABLE; an error from the create is wrapped in
    ''' WordsDataSourceException.
    ''' </summary>
    Private Sub CreateWordsIfNeeded()
        Dim conn As SQLiteConnection = Nothing
        Try
            conn = CType(connectionManager.GetConnection, SQLiteConnection)
            Dim createWordsCommand As SQLiteCommand = Nothing
            If connectionManager.UseTop Then
                createWordsCommand = New SQLiteCommand("SELECT TOP 1 * FROM " + tableName, conn)
            Else
                createWordsCommand = New SQLiteCommand("SELECT * FROM " + tableName + " LIMIT 1", conn)
            End If

            Try
                createWordsCommand.ExecuteNonQuery()
            Catch
                ' Counts are varchar(255) like the key columns; GetWordProbability converts them
                ' with CInt, and the updates add 1 in SQL. The primary key keeps one row per word
                ' and category.
                createWordsCommand = New SQLiteCommand("CREATE TABLE " + tableName + " (" + wordColumn + " varchar(255), " + categoryColumn + " varchar(255), " + matchCountColumn + " varchar(255), " + nonMatchCountColumn + " varchar(255), PRIMARY KEY(" + wordColumn + "," + categoryColumn + "))", conn)
                createWordsCommand.ExecuteNonQuery()
            End Try
        Catch ex As Exception
            Throw New WordsDataSourceException("error creating classifier tables", ex)
        Finally
            ' With this manager ReturnConnection leaves the shared connection open, so the check
            ' does not close it; errors from returning are swallowed.
            If Not conn Is Nothing Then
                Try
                    connectionManager.ReturnConnection(conn)
                Catch
                End Try
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Get counts about the number of times an item has been marked
    ''' in various folders.
    ''' </summary>
    ''' <param name="sClassifyConnectionString">
    ''' Connection string to classifier db
    ''' </param>
    ''' <param name="sGroupset"> 
    ''' An empty string, "" if global and only expert folders to be classified
    ''' and a string of class names or asterisk "*" (for all classes) for folders
    ''' to be classified.</param>
    ''' <param name="bIsExpert"> Set to true for global classifying.
    ''' </param>
    Public Function GetCategoriesReader(ByVal sClassifyConnectionString As String, ByVal sGroupset As String, ByVal bIsExpert As Boolean) As IDataReader
        ' Returns Nothing when sGroupset is empty and bIsExpert is True. Otherwise it runs the
        ' query: "*" adds no class filter, and any other groupset adds one only when bIsExpert is
        ' True. Example: ("", False) queries all classifiable folders; ("work", True) binds "work"
        ' to the placeholder.
        Dim sql As New StringBuilder
        Dim dr As SQLiteDataReader = Nothing
        Dim groupsetParameter As SQLiteParameter = Nothing

        If sGroupset.Length > 0 OrElse Not bIsExpert Then
            sql.Append("SELECT ")
            sql.Append("category")
            sql.Append(" FROM ")
            sql.Append("classifier INNER JOIN folder ON classification.folder_id = folder.folder_id WHERE ")
            If Not sGroupset.Equals("*") Then
                If bIsExpert Then
                    ' we only care about certain classes if this is the global classify
                    sql.Append(" groupclasses.")
                    sql.Append("localized_name")
                    ' The whole groupset string binds to this single placeholder, so it is
                    ' compared as one value.
                    sql.Append(" in (?) and ")
                    groupsetParameter = New SQLiteParameter("groupset")
                    groupsetParameter.Value = sGroupset
                End If
            End If
            sql.Append(" (folder.classifiable=1)")
            sql.Append(" GROUP BY classification.classification_id")

            ' Built per call on the manager's shared connection; the reader is returned open, and
            ' the caller owns it.
            Dim getCategoriesCommand As New SQLiteCommand(sql.ToString, CType(connectionManager.GetConnection, SQLiteConnection))
            If groupsetParameter IsNot Nothing Then
                getCategoriesCommand.Parameters.Add(groupsetParameter)
            End If
            dr = getCategoriesCommand.ExecuteReader
        End If

        Return dr
    End Function

    ''' <summary>
    ''' Fetches the connection on every call but uses it only when first building the command;
    ''' values are rebound by parameter name each time. No transaction is attached here.
    ''' </summary>
    Private Function GetClassifierCommand(ByVal category As String, ByVal word As String) As IDbCommand
        Dim conn As SQLiteConnection = CType(connectionManager.GetConnection, SQLiteConnection)
        If sqlCommandGetClassifier Is Nothing Then
            ' The positional placeholders take word then category, the order in which the named
            ' parameters are added below.
            sqlCommandGetClassifier = New SQLiteCommand("select " + matchCountColumn + ", " + nonMatchCountColumn + " from " + tableName + " where " + wordColumn + " = ? and " + categoryColumn + " = ?", conn)
            sqlCommandGetClassifier.Parameters.Add(New SQLiteParameter("word"))
            sqlCommandGetClassifier.Parameters.Add(New SQLiteParameter("category"))
            sqlCommandGetClassifier.Prepare()
        End If
        sqlCommandGetClassifier.Parameters("word").Value = word
        sqlCommandGetClassifier.Parameters("category").Value = category
        Return sqlCommandGetClassifier
    End Function

    ''' <summary>
    ''' Get probablities of word more matching/nonmatching 
    ''' </summary>
    Public Function GetWordProbability(ByVal word As String) As WordProbability Implements IWordsDataSource.GetWordProbability
        ' Uses DEFAULT_CATEGORY, so it shares rows with callers that pass that category.
        Return GetWordProbability(ICategorizedClassifierConstants.DEFAULT_CATEGORY, word)
    End Function

    ''' <summary>
    ''' Get probablities of word more matching/nonmatching 
    ''' </summary>
    Public Function GetWordProbability(ByVal category As String, ByVal word As String) As WordProbability Implements ICategorizedWordsDataSource.GetWordProbability
        ' A missing row yields counts 0 and 0 rather than Nothing; stored text such as '4' and '2'
        ' is converted by CInt into WordProbability(word, 4, 2). Any failure, including DBNull in
        ' a count, is wrapped in WordsDataSourceException.
        Dim wp As WordProbability = Nothing
        Dim matchCount As Integer = 0
        Dim nonMatchCount As Integer = 0

        Try
            Dim command As IDbCommand = GetClassifierCommand(category, word)
            Using dr As IDataReader = command.ExecuteReader()
                If dr.Read() Then
                    matchCount = CInt(dr(matchCountColumn))
                    nonMatchCount = CInt(dr(nonMatchCountColumn))
                End If
            End Using

            wp = New WordProbability(word, matchCount, nonMatchCount)
        Catch ex As Exception
            Throw New WordsDataSourceException("error getting classifier items", ex)
        End Try

        Return wp
    End Function

    Private Sub doInsertClassifierCommand(ByVal category As String, ByVal word As String)
        ' NOTE: I was getting a PRIMARY KEY missing exception, so I decided to make the select/insert atomic with a transaction.
        Dim conn As SQLiteConnection = CType(connectionManager.GetConnection, SQLiteConnection)
        If sqlCommandInsertClassifier Is Nothing Then
            ' New rows start at 0 and 0; doAddWord immediately adds 1 to one of them.
            sqlCommandInsertClassifier = New SQLiteCommand("insert into " + tableName + " (" + wordColumn + "," + categoryColumn + "," + matchCountColumn + "," + nonMatchCountColumn + ") values(?,?,0,0)", conn)
            sqlCommandInsertClassifier.Parameters.Add(New SQLiteParameter("word"))
            sqlCommandInsertClassifier.Parameters.Add(New SQLiteParameter("category"))
            sqlCommandInsertClassifier.Prepare()
        End If
        sqlCommandInsertClassifier.Parameters("word").Value = word
        sqlCommandInsertClassifier.Parameters("category").Value = category
        ' Attaches the transaction from BeginTransaction, or Nothing when none is open.
        sqlCommandInsertClassifier.Transaction = CType(sqlTransaction, SQLiteTransaction)
        sqlCommandInsertClassifier.ExecuteNonQuery()
    End Sub

    Private Sub doUpdateMatchClassifierCommand(ByVal category As String, ByVal word As String)
        ' NOTE: I was getting a PRIMARY KEY missing exception, so I decided to make the select/insert atomic with a transaction.
        Dim conn As SQLiteConnection = CType(connectionManager.GetConnection, SQLiteConnection)
        If sqlCommandUpdateMatch Is Nothing Then
            ' The increment is done in SQL from the stored value, so the count is never read back
            ' here.
            sqlCommandUpdateMatch = New SQLiteCommand("update " + tableName + " set " + matchCountColumn + "=" + matchCountColumn + "+1 where " + wordColumn + " = ? and " + categoryColumn + " = ?", conn)
            sqlCommandUpdateMatch.Parameters.Add(New SQLiteParameter("word"))
            sqlCommandUpdateMatch.Parameters.Add(New SQLiteParameter("category"))
            sqlCommandUpdateMatch.Prepare()
        End If
        sqlCommandUpdateMatch.Parameters("word").Value = word
        sqlCommandUpdateMatch.Parameters("category").Value = category
        sqlCommandUpdateMatch.Transaction = CType(sqlTransaction, SQLiteTransaction)
        sqlCommandUpdateMatch.ExecuteNonQuery()
    End Sub

    Private Sub doUpdateNonMatchClassifierCommand(ByVal category As String, ByVal word As String)
        ' NOTE: I was getting a PRIMARY KEY missing exception, so I decided to make the select/insert atomic with a transaction.
        Dim conn As SQLiteConnection = CType(connectionManager.GetConnection, SQLiteConnection)
        If sqlCommandUpDateNonMatch Is Nothing Then
            sqlCommandUpDateNonMatch = New SQLiteCommand("update " + tableName + " set " + nonMatchCountColumn + "=" + nonMatchCountColumn + "+1 where " + wordColumn + " = ? and " + categoryColumn + " = ?", conn)
            sqlCommandUpDateNonMatch.Parameters.Add(New SQLiteParameter("word"))
            sqlCommandUpDateNonMatch.Parameters.Add(New SQLiteParameter("category"))
            sqlCommandUpDateNonMatch.Prepare()
        End If
        sqlCommandUpDateNonMatch.Parameters("word").Value = word
        sqlCommandUpDateNonMatch.Parameters("category").Value = category
        sqlCommandUpDateNonMatch.Transaction = CType(sqlTransaction, SQLiteTransaction)
        sqlCommandUpDateNonMatch.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Opens no transaction of its own: the lookup, the optional insert and the increment run
    ''' inside whatever BeginTransaction started. On failure the error is wrapped without a
    ''' rollback, which is left to RollbackTransaction. Example: AddNonMatch("ham", "meeting") on an
    ''' empty table inserts (meeting, ham, 0, 0) and then sets the non-match count to 1.
    ''' </summary>
    Private Sub doAddWord(ByVal category As String, ByVal word As String, ByVal addMatch As Boolean)
        ' these next few lines of code are here to prevent an exception
        ' from occuring when a word is longer than 255
        If word.Length > 255 Then
            ' Truncated to 255 characters to fit the varchar(255) column; a Nothing word throws
            ' NullReferenceException here, outside the Try, so it is not wrapped.
            word = word.Substring(0, 255)
        End If
        Try
            Dim sqlCommand As IDbCommand = GetClassifierCommand(category, word)
            Dim dr As IDataReader = sqlCommand.ExecuteReader
            If dr.Read = False Then
                ' Closed on both branches before another command runs on the shared connection.
                dr.Close()
                doInsertClassifierCommand(category, word)
            Else
                dr.Close()
            End If

            If addMatch Then
                doUpdateMatchClassifierCommand(category, word)
            Else
                doUpdateNonMatchClassifierCommand(category, word)
            End If
        Catch ex As Exception
            Throw New WordsDataSourceException("error adding match/nonmatch", ex)
        End Try
    End Sub

    Public Function IsClassifiable(ByVal folderId As Integer) As Integer Implements IWordsDataSource.IsClassifiable
        Throw New MissingMethodException()
    End Function

    Public Function SetClassifiable(ByVal folderId As Integer, ByVal classifiable As Boolean) As Boolean Implements IWordsDataSource.SetClassifiable
        Throw New MissingMethodException()
    End Function

End Class
End Namespace
