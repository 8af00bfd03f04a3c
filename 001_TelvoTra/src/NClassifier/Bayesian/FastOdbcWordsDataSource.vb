' Stores per-category word counts for a Bayesian classifier in an ODBC database, plus a per-folder
' flag table named classifier. Construction checks both tables and creates any that are missing.
' Each AddMatch or AddNonMatch call truncates the word and opens its own transaction in doAddWord.
' It then inserts a zeroed row if the word and category pair is absent and increments one count;
' GetWordProbability reads the two counts back. The four word commands are built and prepared on
' first use, then reused with new parameter values, and each attaches the transaction held in
' wordsTrans. IsClassifiable and SetClassifiable read and write the folder flags with commands
' built on each call.
Imports System.Data
Imports System.Data.Common
Imports System.Data.Odbc

Namespace NClassifier.Bayesian
Public Class FastOdbcWordsDataSource
    Implements ICategorizedWordsDataSource
    ''' <summary>
    ''' Cast from the IDbConnectionManager passed to either constructor; every command and table
    ''' check gets its connection from it.
    ''' </summary>
    Protected connectionManager As FastOdbcConnectionManager

    ''' <summary>
    ''' The table checks run after the names are set, so they use the names given here.
    ''' </summary>
    Public Sub New(ByVal conMgr As IDbConnectionManager, ByVal aTableName As String, ByVal aWordColumn As String, ByVal aCategoryColumn As String, ByVal aMatchCountColumn As String, ByVal aNonMatchCountColumn As String)
        ' CType throws InvalidCastException when the manager is not a FastOdbcConnectionManager,
        ' so construction fails before any table is touched. Field initializers, including the
        ' default names and log, have already run, and the assignments below overwrite the
        ' defaults.
        connectionManager = CType(conMgr, FastOdbcConnectionManager)
        tableName = aTableName
        wordColumn = aWordColumn
        categoryColumn = aCategoryColumn
        matchCountColumn = aMatchCountColumn
        nonMatchCountColumn = aNonMatchCountColumn
        ' Both checks run on every construction; a failure in either surfaces as
        ' WordsDataSourceException from the constructor.
        CreateWordsIfNeeded()
        CreateClassifierIfNeeded()
    End Sub

    ''' <summary>
    ''' Written by CreateClassifierIfNeeded, IsClassifiable and SetClassifiable; as a field
    ''' initializer it is ready before the constructor bodies call into the table checks.
    ''' </summary>
    Dim log As DiagnosticLog = New DiagnosticLog("NClassifier", "FastOdbcWordsDataSource")


    ' The folder flags have the table 'classifier', so the words table takes another name.
    Protected tableName As String = "words"
    Protected wordColumn As String = "word"
    Protected categoryColumn As String = "category"
    Protected matchCountColumn As String = "matchcount"
    Protected nonMatchCountColumn As String = "nonmatchcount"

    ''' <summary>
    ''' Uses the default table and column names; the connection manager cast and both table checks
    ''' run just as in the six-argument constructor.
    ''' </summary>
    Public Sub New(ByVal conMgr As IDbConnectionManager)
        connectionManager = CType(conMgr, FastOdbcConnectionManager)
        CreateWordsIfNeeded()
        CreateClassifierIfNeeded()
    End Sub

    Public Function GetConnectionString() As String Implements IWordsDataSource.GetConnectionString
        Throw New MissingMethodException()
    End Function

    ''' <summary>
    ''' These three do nothing; each doAddWord call begins and commits or rolls back its own
    ''' transaction.
    ''' </summary>
    Public Sub BeginTransaction() Implements IWordsDataSource.BeginTransaction
    End Sub

    Public Sub CommitTransaction() Implements IWordsDataSource.CommitTransaction
    End Sub

    Public Sub RollbackTransaction() Implements IWordsDataSource.RollbackTransaction
    End Sub

    Public Sub CloseConnection() Implements IWordsDataSource.CloseConnection
        connectionManager.GetConnection.Close()
    End Sub

    ''' <summary>
    ''' When no row matches, counts of 0 and 0 are returned instead of Nothing. Counts are read as
    ''' numbers or as the text the created varchar columns hold. DBNull throws and is wrapped in
    ''' WordsDataSourceException.
    ''' </summary>
    Public Function GetWordProbability(ByVal category As String, ByVal word As String) As WordProbability Implements ICategorizedWordsDataSource.GetWordProbability
        Dim wp As WordProbability = Nothing
        Dim matchCount As Integer = 0
        Dim nonMatchCount As Integer = 0

        Try
            Dim command As IDbCommand = GetClassifierCommand(category, word)
            Using dr As IDataReader = command.ExecuteReader
                If dr.Read Then
                    ' Example: a row holding '3' and '1' yields WordProbability(word, 3, 1).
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

    Public Function GetWordProbability(ByVal word As String) As WordProbability Implements IWordsDataSource.GetWordProbability
        ' The single-category overloads all route through DEFAULT_CATEGORY, so they share rows
        ' with callers that pass that category explicitly.
        Return GetWordProbability(ICategorizedClassifierConstants.DEFAULT_CATEGORY, word)
    End Function

    ''' <summary>
    ''' Built once per instance and reused; its SQL text fixes the table and column names at first
    ''' use.
    ''' </summary>
    Private classifierCommand As OdbcCommand
    Private Function GetClassifierCommand(ByVal category As String, ByVal word As String) As IDbCommand
        If classifierCommand Is Nothing Then
            Dim conn As OdbcConnection = CType(connectionManager.GetConnection, OdbcConnection)
            ' Placeholders are positional: word first, then category, matching the order in which
            ' the parameters are added here and indexed below.
            classifierCommand = New OdbcCommand("select " + matchCountColumn + ", " + nonMatchCountColumn + " from " + tableName + " where " + wordColumn + " = ? and " + categoryColumn + " = ?", conn)
            classifierCommand.Parameters.Add(New OdbcParameter("word", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, word))
            classifierCommand.Parameters.Add(New OdbcParameter("category", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, category))
            classifierCommand.Prepare()
        Else
            ' Later calls rebind by index 0 and 1, so reordering the parameter adds above would
            ' swap word and category.
            classifierCommand.Parameters(0).Value = word
            classifierCommand.Parameters(1).Value = category
        End If

        ' Attaches the transaction doAddWord began, so its existence check reads inside the same
        ' transaction as the insert and update that follow; outside doAddWord it is whatever
        ' wordsTrans last held, Nothing before the first add.
        classifierCommand.Transaction = CType(wordsTrans, OdbcTransaction)

        Return classifierCommand
    End Function

    ''' <summary>
    ''' Set by doAddWord at the start of each add and read by the three cached commands; it is not
    ''' cleared after commit or rollback.
    ''' </summary>
    Dim wordsTrans As IDbTransaction
    Private insertCommand As OdbcCommand
    ''' <summary>
    ''' A new word starts with counts of 0. The primary key on (word, category) makes a second insert of the same pair fail.
    ''' </summary>
    Private Sub _DoInsertWord(ByVal category As String, ByVal word As String)
        If insertCommand Is Nothing Then
            Dim conn As OdbcConnection = CType(connectionManager.GetConnection, OdbcConnection)
            insertCommand = New OdbcCommand("insert into " + tableName + " (" + wordColumn + "," + categoryColumn + "," + matchCountColumn + "," + nonMatchCountColumn + ") values(?,?,0,0)", conn)
            ' Size 255 matches both the varchar(255) columns and the truncation in doAddWord.
            insertCommand.Parameters.Add(New OdbcParameter("word", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, word))
            insertCommand.Parameters.Add(New OdbcParameter("category", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, category))
            insertCommand.Prepare()
        Else
            insertCommand.Parameters(0).Value = word
            insertCommand.Parameters(1).Value = category
        End If
        insertCommand.Transaction = CType(wordsTrans, OdbcTransaction)
        insertCommand.ExecuteNonQuery()
    End Sub

    Private updateMatchCommand As OdbcCommand
    Private Sub _DoUpdateMatchCount(ByVal category As String, ByVal word As String)
        If updateMatchCommand Is Nothing Then
            Dim conn As OdbcConnection = CType(connectionManager.GetConnection, OdbcConnection)
            ' Adds 1 in the database itself, so the new count never passes through this code; it
            ' touches at most the one row the primary key allows.
            updateMatchCommand = New OdbcCommand("update " + tableName + " set " + matchCountColumn + "=" + matchCountColumn + "+1 where " + wordColumn + " = ? and " + categoryColumn + " = ?", conn)
            updateMatchCommand.Parameters.Add(New OdbcParameter("word", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, word))
            updateMatchCommand.Parameters.Add(New OdbcParameter("category", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, category))
            updateMatchCommand.Prepare()
        Else
            updateMatchCommand.Parameters(0).Value = word
            updateMatchCommand.Parameters(1).Value = category
        End If
        updateMatchCommand.Transaction = CType(wordsTrans, OdbcTransaction)
        updateMatchCommand.ExecuteNonQuery()
    End Sub

    Private updateNonMatchCommand As OdbcCommand
    Private Sub _DoUpdateNonMatchCount(ByVal category As String, ByVal word As String)
        If updateNonMatchCommand Is Nothing Then
            Dim conn As OdbcConnection = CType(connectionManager.GetConnection, OdbcConnection)
            ' Same shape as the match update but on the non-match column; the two are separate
            ' cached commands, so each keeps its own prepared SQL.
            updateNonMatchCommand = New OdbcCommand("update " + tableName + " set " + nonMatchCountColumn + "=" + nonMatchCountColumn + "+1 where " + wordColumn + " = ? and " + categoryColumn + " = ?", conn)
            updateNonMatchCommand.Parameters.Add(New OdbcParameter("word", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, word))
            updateNonMatchCommand.Parameters.Add(New OdbcParameter("category", OdbcType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Proposed, category))
            updateNonMatchCommand.Prepare()
        Else
            updateNonMatchCommand.Parameters(0).Value = word
            updateNonMatchCommand.Parameters(1).Value = category
        End If
        updateNonMatchCommand.Transaction = CType(wordsTrans, OdbcTransaction)
        updateNonMatchCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Runs the check, the optional insert and one increment as one transaction. Example: the first
    ''' AddMatch("spam", "cheap") finds no row, inserts (cheap, spam, 0, 0), then updates it to 1
    ''' and 0; a second call skips the insert and leaves 2 and 0.
    ''' </summary>
    Private Sub doAddWord(ByVal category As String, ByVal word As String, ByVal addMatch As Boolean)
        ' these next few lines of code are here to prevent an exception
        ' from occuring when a word is longer than 255

        If word.Length > 255 Then
            ' A 300-character word is cut to its first 255 characters, so two long words sharing
            ' that prefix count as one row. A Nothing word throws NullReferenceException here,
            ' before any transaction begins, and is not wrapped.
            word = word.Substring(0, 255)
        End If
        ' Stored in the field rather than a local because the cached commands read wordsTrans when
        ' they attach their transaction.
        wordsTrans = connectionManager.GetConnection.BeginTransaction
        Try
            Dim command As IDbCommand = GetClassifierCommand(category, word)
            command.Transaction = wordsTrans
            Dim dr As IDataReader = command.ExecuteReader
            Dim exists As Boolean = dr.Read
            If Not exists Then
                ' The reader is closed on both branches before the next command runs on the
                ' connection.
                dr.Close()

                _DoInsertWord(category, word)
            Else
                dr.Close()
            End If

            If addMatch Then
                _DoUpdateMatchCount(category, word)
            Else
                _DoUpdateNonMatchCount(category, word)
            End If
            wordsTrans.Commit()
        Catch ex As Exception
            ' A step that throws rolls back the steps before it.
            wordsTrans.Rollback()
            Throw New WordsDataSourceException("error adding match/nonmatch", ex)
        End Try
    End Sub

    Public Sub AddMatch(ByVal category As String, ByVal word As String) Implements ICategorizedWordsDataSource.AddMatch
        ' Nothing as category is rejected here before doAddWord, so it never reaches the
        ' parameters; the one-argument overloads supply DEFAULT_CATEGORY instead.
        If category Is Nothing Then
            Throw New ArgumentNullException("category")
        End If
        DoAddWord(category, word, True)
    End Sub

    Public Sub AddMatch(ByVal word As String) Implements IWordsDataSource.AddMatch
        DoAddWord(ICategorizedClassifierConstants.DEFAULT_CATEGORY, word, True)
    End Sub

    Public Sub AddNonMatch(ByVal category As String, ByVal word As String) Implements ICategorizedWordsDataSource.AddNonMatch
        If category Is Nothing Then
            Throw New ArgumentNullException("category")
        End If
        DoAddWord(category, word, False)
    End Sub

    Public Sub AddNonMatch(ByVal word As String) Implements IWordsDataSource.AddNonMatch
        DoAddWord(ICategorizedClassifierConstants.DEFAULT_CATEGORY, word, False)
    End Sub

#Region " private methods to help guarantee the necessary tables exist"
    ''' <summary>
    ''' Probes the words table with a one-row select, TOP or LIMIT as UseTop chooses; any exception
    ''' from the probe is taken as a missing table and triggers CREATE TABLE. Failures of the create
    ''' itself are wrapped.
    ''' </summary>
    Private Sub CreateWordsIfNeeded()
        Dim conn As OdbcConnection = Nothing
        Try
            conn = CType(connectionManager.GetConnection, OdbcConnection)
            Dim CreateWordsCommand As OdbcCommand = Nothing

            If connectionManager.UseTop Then
                CreateWordsCommand = New OdbcCommand("SELECT TOP 1 * FROM " + tableName, conn)

            Else
                CreateWordsCommand = New OdbcCommand("SELECT * FROM " + tableName + " LIMIT 1", conn)
            End If
            Try
                CreateWordsCommand.ExecuteNonQuery()
            Catch
                ' All four columns are varchar(255), counts included, and the primary key on word
                ' and category is what limits each pair to one row.
                CreateWordsCommand = New OdbcCommand("CREATE TABLE " + tableName + " (" + wordColumn + " varchar(255), " + categoryColumn + " varchar(255), " + matchCountColumn + " varchar(255), " + nonMatchCountColumn + " varchar(255), PRIMARY KEY(" + wordColumn + "," + categoryColumn + "))", conn)
                CreateWordsCommand.ExecuteNonQuery()
            End Try
        Catch ex As Exception
            Throw New WordsDataSourceException("error creating classifier tables", ex)
        Finally
            ' The connection goes back to the manager even when creation fails; any error from
            ' returning it is swallowed so it cannot mask the original exception.
            If Not conn Is Nothing Then
                Try
                    connectionManager.ReturnConnection(conn)
                Catch
                End Try
            End If
        End Try
    End Sub

    Private Sub CreateClassifierIfNeeded()
        log.Log(2, "curl --- CreateClassifierIfNeeded")
        Dim conn As OdbcConnection = Nothing
        Try
            conn = CType(connectionManager.GetConnection, OdbcConnection)
            Dim CreateClassifierCommand As OdbcCommand = Nothing
            ' The probe reads the fixed name 'classifier', not tableName. It selects, as
            ' CreateWordsIfNeeded does, because Mono's ODBC provider has no schema metadata
            ' (GetSchema throws there).
            Try
                CreateClassifierCommand = New OdbcCommand("select count(*) from classifier", conn)
                CreateClassifierCommand.ExecuteNonQuery()
            Catch
                log.Log(2, "curl --- create classifier")
                ' folder_id is the primary key, so the count check in SetClassifiable chooses
                ' between update and insert for at most one row per folder.
                CreateClassifierCommand = New OdbcCommand("create table classifier (folder_id INT NOT NULL PRIMARY KEY, ischangeclassifier INT)", conn)
                CreateClassifierCommand.ExecuteNonQuery()
            End Try
        Catch ex As Exception
            log.Log(1, "curl --- error creating classifier tables", ex)
            Throw New WordsDataSourceException("error creating classifier tables", ex)
        Finally
            If Not conn Is Nothing Then
                Try
                    ' Errors here are logged but not rethrown, so they never replace an exception
                    ' thrown above.
                    connectionManager.ReturnConnection(conn)
                Catch ex As Exception
                    log.Log(1, "curl --- ", ex)
                End Try
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns the stored flag when a row exists and 0 when none does. It returns 2 when the query
    ''' throws; that error is logged and not rethrown. TOP 1 or LIMIT 1, as UseTop chooses, keeps at
    ''' most one row.
    ''' </summary>
    Public Function IsClassifiable(ByVal folderId As Integer) As Integer Implements IWordsDataSource.IsClassifiable
        ' SetClassifiable stores only 1 or 0, so a result of 2 can be told apart from any flag it
        ' wrote.
        Dim ret As Integer = 2
        Dim conn As OdbcConnection = Nothing
        Try
            conn = CType(connectionManager.GetConnection, OdbcConnection)
            Dim com As OdbcCommand = Nothing
            If connectionManager.UseTop Then
                com = New OdbcCommand("select top 1 ischangeclassifier from classifier where folder_id=?", conn)
            Else
                com = New OdbcCommand("select ischangeclassifier from classifier where folder_id=? limit 1", conn)
            End If
            com.Parameters.Add(New OdbcParameter("folder_id", folderId))
            Dim dr As IDataReader = com.ExecuteReader
            If dr.Read Then
                ' GetInt32 reads the column as an integer, so a NULL ischangeclassifier throws
                ' and, like any error here, leaves ret at 2.
                ret = dr.GetInt32(0)
            Else
                log.Log(2, "curl --- folderId: {0} classifier rec not exists", folderId)
                ret = 0
            End If
            dr.Close()
        Catch ex As Exception
            log.Log(1, "curl --- get error: {0}", ex)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Writes 1 or 0 for the folder, updating the row when one exists and inserting otherwise.
    ''' Returns True only when the write completed; any failure is logged and yields False. Example:
    ''' SetClassifiable(7, True) with no row runs insert into classifier (folder_id,
    ''' ischangeclassifier) values (7,1).
    ''' </summary>
    Public Function SetClassifiable(ByVal folderId As Integer, ByVal classifiable As Boolean) As Boolean Implements IWordsDataSource.SetClassifiable
        Dim ret As Boolean = False
        Dim conn As OdbcConnection = Nothing
        Try
            conn = CType(connectionManager.GetConnection, OdbcConnection)
            Dim com As OdbcCommand = Nothing
            Dim changeClass As Integer = If(classifiable, 1, 0)
            com = New OdbcCommand("select count(*) from classifier where folder_id=" & folderId, conn)
            Dim dr As IDataReader = com.ExecuteReader
            If dr.Read AndAlso CInt(dr(0)) > 0 Then
                com = New OdbcCommand("update classifier set ischangeclassifier = " & changeClass & " where folder_id=" & folderId, conn)
            Else
                com = New OdbcCommand("insert into classifier (folder_id, ischangeclassifier) values (" & folderId & "," & changeClass & ")", conn)
            End If
            ' Closed before the chosen write runs on the same connection.
            dr.Close()
            com.ExecuteNonQuery()
            ret = True
        Catch ex As Exception
            log.Log(1, "set classifiable error -> {0}", ex)
        End Try
        Return ret
    End Function

End Class
End Namespace
