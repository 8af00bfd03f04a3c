' Keeps per-category word match and non-match counts in memory for a Bayesian classifier and
' writes each change through to a SQLite table. Init creates the tables if needed and reads the
' last recorded load size from a history table. It then streams every word row into a two-level
' Hashtable, while SecondsRemaining estimates progress and Cancel can stop the load through a
' shared flag. AddMatch and AddNonMatch change the cached counts first and then update or insert
' the row inside the transaction opened by BeginTransaction. Per-folder classifiable flags live in
' a separate table, and SetClassifiable drops a category from the cache or loads it back.
Namespace NClassifier.Bayesian

    Public Class CachedDataSource
        Implements IWordsDataSource, ICategorizedWordsDataSource

        ''' <summary>
        ''' Every database access goes through this manager. The table setup, history and progress
        ''' methods hand their connection back through ReturnConnection in a Finally block.
        ''' </summary>
        Protected connectionManager As FastSQLiteConnectionManager
        ''' <summary>
        ''' Set True by every AddMatch or AddNonMatch and reset to False only when
        ''' LoadWordFrequencies reloads the cache; IsChanged reports it.
        ''' </summary>
        Private change As Boolean
        ''' <summary>
        ''' Keyed by Integer category id. Each value is a Hashtable from word to a two-element Long
        ''' array holding {match count, non-match count}. The arrays are stored by reference, so
        ''' LookupCounts and AddMatch change the cached array in place.
        ''' </summary>
        Private wordProbabilities As Hashtable = New Hashtable()
        ''' <summary>
        ''' Prepared commands are created on first use and reused afterwards. Each stays bound to
        ''' the connection that was current when it was built.
        ''' </summary>
        Private updateCheckCommand As System.Data.SQLite.SQLiteCommand
        Private wordUpdateCommand As System.Data.SQLite.SQLiteCommand
        Private wordInsertCommand As System.Data.SQLite.SQLiteCommand

        Private logger As DiagnosticLog = New DiagnosticLog("Accelerator", "DataSource")

        ''' <summary>
        ''' True only after LoadWordFrequencies reads every row without being cancelled; a failed or
        ''' cancelled load leaves it False.
        ''' </summary>
        Private initialized As Boolean
        ''' <summary>
        ''' Times the current load; its elapsed milliseconds feed both the log lines and
        ''' SecondsRemaining.
        ''' </summary>
        Private sw As Stopwatch = New Stopwatch
        ''' <summary>
        ''' Set by BeginTransaction and attached to every insert and update of word rows;
        ''' CommitTransaction and RollbackTransaction clear it.
        ''' </summary>
        Private transaction As IDbTransaction
        ''' <summary>
        ''' While loading, this holds the row count of the last recorded load, read from the history
        ''' table, as the expected total. After a complete load it becomes the real count, and
        ''' InsertWordProbability, updateCache and SetClassifiable adjust it afterwards.
        ''' </summary>
        Private totalNumberOfWords As Long
        ''' <summary>
        ''' Rows read so far by the current LoadWordFrequencies pass.
        ''' </summary>
        Private numberOfWordsLoaded As Long

        ''' <summary>
        ''' These names are spliced into the SQL in brackets when creating, reading and writing the
        ''' words table. updateCache filters on the literal column name CategoryId, so a changed
        ''' categoryColumn does not reach that filter.
        ''' </summary>
        Protected tableName As String = "NClassifier_Words"
        Protected wordColumn As String = "Word"
        Protected categoryColumn As String = "CategoryId"
        Protected matchCountColumn As String = "MatchCount"
        Protected nonMatchCountColumn As String = "NonMatchCount"

        ''' <summary>
        ''' Shared, so a Cancel on any instance stops a load in progress on every instance. Init and
        ''' LoadWordFrequencies reset it to False.
        ''' </summary>
        Private Shared bStopped As Boolean

        ''' <summary>
        ''' Only stores the manager; no database work happens until Init.
        ''' </summary>
        Public Sub New(ByVal conMgr As IDbConnectionManager)
            connectionManager = conMgr
        End Sub

        ''' <summary>
        ''' Is changed since last Init?
        ''' </summary>
        Public Function IsChanged() As Boolean
            Return change
        End Function

        Public Function IsInitialized() As Boolean
            Return initialized
        End Function

        ''' <summary>
        ''' Has an effect only before a load completes. The read loops in LoadWordFrequencies and
        ''' updateCache test the flag on each row; once initialized, the call does nothing.
        ''' </summary>
        Public Sub Cancel()
            If initialized = False Then
                logger.Log(2, "Cancelling load.")
                bStopped = True
            End If
        End Sub

        Public Function HasBeenCanceled() As Boolean
            Return bStopped
        End Function

        Public Function SecondsRemaining() As Integer
            logger.Log(2, "Requesting time remaining.")
            ' A finished load reports 0 rather than an estimate.
            If (initialized = True) Then
                Return 0
            End If
            Dim remaining As Integer = -1

            Dim ratio As Double

            ' totalNumberOfWords here is the size recorded by the previous load, so the estimate
            ' assumes this load reads about as many rows.
            If (totalNumberOfWords > 0 AndAlso numberOfWordsLoaded > 0) Then
                ratio = totalNumberOfWords / numberOfWordsLoaded
                ' Worked example: 10000 rows expected, 2500 read, 4000 ms elapsed gives ratio 4,
                ' so (16000 - 4000) / 1000 = 12 seconds. The floor of 1 keeps a running load from
                ' reporting 0, and -1 means the expected total or the rate is not known yet.
                remaining = CInt(Fix(((ratio * sw.ElapsedMilliseconds) - sw.ElapsedMilliseconds) / 1000))
                remaining = System.Math.Max(remaining, 1)
            End If

            logger.Log(2, "Time remaining is: {0}.  Words loaded: {1}.  Time since load began: {2}.", remaining, totalNumberOfWords, sw.ElapsedMilliseconds)
            Return remaining
        End Function

        Public Sub BeginTransaction() Implements IWordsDataSource.BeginTransaction
            logger.Log(3, "Accelerator running BeginTransaction.")

            ' A transaction whose Connection is Nothing is treated as already finished. An open
            ' one is committed first, so calls never nest. If that commit fails, the error is
            ' logged and thrown, no new transaction begins, and the open one is left for
            ' RollbackTransaction.
            If Not transaction Is Nothing AndAlso Not transaction.Connection Is Nothing Then
                Try
                    transaction.Commit()
                Catch ex As Exception
                    logger.Log(1, "Exception trying to commit: ", ex)
                    Throw New WordsDataSourceException("Exception trying to commit: ", ex)
                End Try
            End If
            ' The new transaction comes from the manager's read-committed helper. Word inserts and
            ' updates attach it until a commit or rollback clears the field.
            transaction = connectionManager.BeginReadCommittedTransaction()
        End Sub

        Public Sub CommitTransaction() Implements IWordsDataSource.CommitTransaction
            logger.Log(3, "Accelerator running CommitTransaction.")

            ' Committing needs a live transaction on an open connection; otherwise only a warning
            ' is logged.
            If Not transaction Is Nothing AndAlso Not transaction.Connection Is Nothing AndAlso transaction.Connection.State <> ConnectionState.Closed Then
                Try
                    transaction.Commit()
                Catch ex As Exception
                    logger.Log(1, "Exception trying to commit: ", ex)
                    Throw New WordsDataSourceException("Exception trying to commit: ", ex)
                End Try
            Else
                logger.Log(1, "No transactions made.  Sure that's what you want?")
            End If
            ' The field is cleared when the commit ran or there was nothing to commit. A failed
            ' commit throws and leaves the transaction open for RollbackTransaction.
            transaction = Nothing
        End Sub

        Public Sub RollbackTransaction() Implements IWordsDataSource.RollbackTransaction
            logger.Log(3, "Accelerator running RollbackTransaction.")

            ' Rollback failures are logged but not thrown, and the field is cleared either way.
            ' Callers can therefore abandon a transaction after a failed commit without handling a
            ' second exception.
            If Not transaction Is Nothing AndAlso Not transaction.Connection Is Nothing Then
                Try
                    transaction.Rollback()
                Catch ex As Exception
                    logger.Log(1, "Exception trying to rollback: ", ex)
                End Try
            End If
            transaction = Nothing
        End Sub

        ''' <summary>
        ''' The order matters: both table checks must run before LoadCacheProgress reads the history
        ''' table. LoadCacheProgress must also set totalNumberOfWords before LoadWordFrequencies
        ''' starts, since SecondsRemaining uses it as the expected total. Any exception is logged
        ''' and swallowed here rather than thrown to the caller.
        ''' </summary>
        Public Sub Init()
            Try
                logger.Log(2, "Accelerated data being initialized.")

                ' Cleared here so a Cancel left over from an earlier load does not stop this one.
                bStopped = False
                InitializeWordsTable()
                InitializeCountCacheTable()
                LoadCacheProgress()
                LoadWordFrequencies()
            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
            End Try
        End Sub

        Private Sub InitializeWordsTable()
            logger.Log(2, "Ensuring that database has the words table.")
            Dim conn As Data.SQLite.SQLiteConnection = Nothing
            Try
                conn = connectionManager.GetConnection
                Dim cmd As Data.SQLite.SQLiteCommand = Nothing

                ' GetSchema lists the database's tables and DataTable.Select filters them by name.
                ' The composite primary key on word and category keeps one row per pair, which the
                ' check-then-insert in UpdateDB relies on.
                Dim rows As DataRow() = conn.GetSchema("Tables").Select("TABLE_NAME='" & tableName & "'")

                If rows Is Nothing OrElse rows.Length = 0 Then
                    logger.Log(2, "Cache table {0} not found... creating it.", tableName)
                    Dim sb As String = "CREATE TABLE [" & tableName & "] ( " & _
                        " [" & wordColumn & "] VARCHAR(250)  NOT NULL," & _
                        " [" & categoryColumn & "] INTEGER  NOT NULL," & _
                        " [" & matchCountColumn & "] INTEGER  NOT NULL," & _
                        " [" & nonMatchCountColumn & "] INTEGER  NOT NULL," & _
                        " PRIMARY KEY ([" & wordColumn & "],[" & categoryColumn & "])" & _
                        ")"
                    cmd = New Data.SQLite.SQLiteCommand(sb, conn)
                    cmd.ExecuteNonQuery()
                End If


            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
                Throw New WordsDataSourceException("Exception encountered while checking database for words table.", ex)
            Finally
                If Not conn Is Nothing Then
                    Try
                        connectionManager.ReturnConnection(conn)
                    Catch ex As Exception
                        logger.Log(1, "Exception: ", ex)
                    End Try
                End If
            End Try
        End Sub

        Private Sub InitializeCountCacheTable()
            logger.Log(2, "Ensuring that database has the count cache table.")
            Dim conn As Data.SQLite.SQLiteConnection = Nothing
            Try
                conn = connectionManager.GetConnection
                Dim cmd As Data.SQLite.SQLiteCommand = Nothing

                ' Only this table's creation depends on the schema check; the two tables below use
                ' IF NOT EXISTS, so a database missing just those still gets them.
                Dim rows As DataRow() = conn.GetSchema("Tables").Select("TABLE_NAME='NClassifier_WordCount_Cache'")

                If rows Is Nothing OrElse rows.Length = 0 Then
                    logger.Log(2, "Count cache table not found... creating it.")
                    cmd = New Data.SQLite.SQLiteCommand("CREATE TABLE [NClassifier_WordCount_Cache] ([Words] INTEGER  NULL, FOREIGN KEY (Words) REFERENCES NClassifier_Cache_History(Progress))", conn)
                    cmd.ExecuteNonQuery()
                End If
                ' The load history and the per-folder classifiable flags are kept beside it.
                cmd = New Data.SQLite.SQLiteCommand("CREATE TABLE IF NOT EXISTS [NClassifier_Cache_History] ([Progress] INTEGER NULL, [Count] INTEGER NULL)", conn)
                cmd.ExecuteNonQuery()
                cmd = New Data.SQLite.SQLiteCommand("CREATE TABLE IF NOT EXISTS [NClassifier_SelectedCategories] ([CategoryId] INTEGER NOT NULL PRIMARY KEY, [Classifiable] INTEGER NOT NULL DEFAULT 0)", conn)
                cmd.ExecuteNonQuery()


            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
                Throw New WordsDataSourceException("Exception encountered while loading words into cache: ", ex)
            Finally
                If Not conn Is Nothing Then
                    Try
                        connectionManager.ReturnConnection(conn)
                    Catch ex As Exception
                        logger.Log(1, "Exception: ", ex)
                    End Try
                End If
            End Try
        End Sub

        Private Sub LoadCacheProgress()
            logger.Log(2, "Loading word frequencies")
            Dim conn As Data.SQLite.SQLiteConnection = Nothing
            Try
                conn = connectionManager.GetConnection
                Dim cmd As Data.SQLite.SQLiteCommand = Nothing

                ' Among history rows with the largest Count (categories cached), this takes the
                ' largest Progress (rows loaded). Example: rows (0,0), (500,2), (800,3) and
                ' (700,3) give Count 3 and a total of 800.
                cmd = New Data.SQLite.SQLiteCommand("SELECT MAX(Progress), [Count] FROM NClassifier_Cache_History WHERE Count=(SELECT MAX(COUNT) FROM NClassifier_Cache_History)", conn)

                Try
                    ' An empty history reads a NULL total, which throws; Using closes the reader
                    ' then too, so it holds no read lock on the database.
                    Using reader As Data.IDataReader = cmd.ExecuteReader()
                        If reader.Read Then
                            totalNumberOfWords = reader.GetInt64(0)
                        End If
                    End Using
                Catch
                    logger.Log(2, "Need to create history and count cache tables.")
                    ' Any failure of the query lands here, not just the empty case. Seeding one
                    ' history row means later Inits read a non-NULL result and skip this branch.
                    ' The seed's total of 0 keeps SecondsRemaining at -1 throughout the first
                    ' load.
                    cmd = New Data.SQLite.SQLiteCommand("INSERT INTO [NClassifier_Cache_History] ([Progress],[Count]) VALUES (0,0)", conn)
                    cmd.ExecuteNonQuery()
                    cmd = New Data.SQLite.SQLiteCommand("INSERT INTO [NClassifier_WordCount_Cache] ([Words]) VALUES (0)", conn)
                    cmd.ExecuteNonQuery()
                    totalNumberOfWords = 0
                End Try

            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
                Throw New WordsDataSourceException("Exception encountered while loading words into cache: ", ex)
            Finally
                If Not conn Is Nothing Then
                    Try
                        connectionManager.ReturnConnection(conn)
                    Catch ex As Exception
                        logger.Log(1, "Exception: ", ex)
                    End Try
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Appends a history row rather than updating one, so the table grows on every completed
        ''' load, every insert of a new word and every category dropped or reloaded. newProgress is
        ''' a row total; callers pass the number of cached categories as wordsCount, not a word
        ''' count.
        ''' </summary>
        Private Sub UpdateProgress(ByVal newProgress As Long, ByVal wordsCount As Integer)
            Dim conn As Data.SQLite.SQLiteConnection = Nothing
            Try
                conn = connectionManager.GetConnection
                Dim cmd As Data.SQLite.SQLiteCommand = Nothing

                cmd = New Data.SQLite.SQLiteCommand("INSERT INTO NClassifier_Cache_History ([Progress],[Count]) VALUES (" & newProgress & ", " & wordsCount & ")", conn)
                cmd.ExecuteNonQuery()

            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
                Throw New WordsDataSourceException("Exception encountered while loading words into cache: ", ex)
            Finally
                If Not conn Is Nothing Then
                    Try
                        connectionManager.ReturnConnection(conn)
                    Catch ex As Exception
                        logger.Log(1, "Exception: ", ex)
                    End Try
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Counts categories, the outer keys of the cache, not words.
        ''' </summary>
        Public Function GetCachedCategoryCount() As Integer
            Return wordProbabilities.Count
        End Function

        Public Function GetConnectionString() As String Implements IWordsDataSource.GetConnectionString
            Return connectionManager.GetConnectionString
        End Function

        Public Sub CloseConnection() Implements IWordsDataSource.CloseConnection
        End Sub

        ''' <summary>
        ''' Stores the caller's array itself, not a copy, as the word's entry, replacing any earlier
        ''' array.
        ''' </summary>
        Private Sub CacheWordProbability(ByVal category As Integer, ByVal word As String, ByVal counts As Long())
            ' Get probabilities for the category
            Dim categoryHash As Hashtable = DirectCast(wordProbabilities(category), Hashtable)

            ' If it's not present, create it
            If categoryHash Is Nothing Then
                categoryHash = New Hashtable
            End If

            ' Add the (possibly new) word and  change it
            categoryHash(word) = counts

            ' Don't forget to add changed categoryHash back into the (possibly-new) category
            wordProbabilities(category) = categoryHash
        End Sub

        ''' <summary>
        ''' The cache is updated before the database write, so if UpdateDB throws, the in-memory
        ''' counts already include the change while the table does not.
        ''' </summary>
        Private Sub AddWordProbability(ByVal category As Integer, ByVal word As String, ByVal counts As Long())
            change = True
            CacheWordProbability(category, word, counts)
            UpdateDB(category, word, counts)
        End Sub

        ''' <summary>
        ''' The uncategorized overloads all use category 0.
        ''' </summary>
        Public Overloads Function GetWordProbability(ByVal word As String) As WordProbability Implements IWordsDataSource.GetWordProbability
            Return GetWordProbability(0, word)
        End Function

        Public Overloads Function GetWordProbability(ByVal category As String, ByVal word As String) As WordProbability Implements ICategorizedWordsDataSource.GetWordProbability
            ' Int32.Parse throws on a category string that is not a whole number, before any
            ' lookup happens.
            Return GetWordProbability(Int32.Parse(category), word)
        End Function

        ''' <summary>
        ''' A category or word not in the cache yields a WordProbability with both counts 0; the
        ''' database is not consulted.
        ''' </summary>
        Private Overloads Function GetWordProbability(ByVal category As Integer, ByVal word As String) As WordProbability
            Dim matchCount As Long = 0
            Dim nonMatchCount As Long = 0

            If wordProbabilities.ContainsKey(category) Then
                Dim categoryHash As Hashtable = DirectCast(wordProbabilities(category), Hashtable)
                If categoryHash.ContainsKey(word) Then
                    Dim counts As Long() = DirectCast(categoryHash(word), Long())
                    matchCount = counts(0)
                    nonMatchCount = counts(1)
                End If
            End If

            Return New WordProbability(word, matchCount, nonMatchCount)
        End Function

        Private Function LookupCounts(ByVal category As Integer, ByVal word As String) As Long()
            ' Returns a fresh zeroed array for an unseen pair. Otherwise it returns the cached
            ' array itself, so callers that change it change the cache directly.
            Dim returnCounts As Long() = New Long(1) {}

            If wordProbabilities.ContainsKey(category) Then
                Dim categoryHash As Hashtable = DirectCast(wordProbabilities(category), Hashtable)
                If categoryHash.ContainsKey(word) Then
                    returnCounts = DirectCast(categoryHash(word), Long())
                End If
            End If

            Return returnCounts
        End Function

        ''' <summary>
        ''' Each entry's key is a category id and its value the word Hashtable. Adding a new
        ''' category while enumerating invalidates the enumerator.
        ''' </summary>
        Public Function GetAll() As System.Collections.IDictionaryEnumerator
            Return wordProbabilities.GetEnumerator
        End Function

        Public Overloads Sub AddMatch(ByVal word As String) Implements IWordsDataSource.AddMatch
            AddMatch(0, word)
        End Sub

        Public Overloads Sub AddMatch(ByVal category As String, ByVal word As String) Implements ICategorizedWordsDataSource.AddMatch
            AddMatch(Int32.Parse(category), word)
        End Sub

        Private Overloads Sub AddMatch(ByVal category As Integer, ByVal word As String)
            ' Example: a word cached as {3, 5} becomes {4, 5} in the cache at this line, and
            ' AddWordProbability then writes 4 and 5 to the table. An unseen word starts at {0, 0}
            ' and is inserted as {1, 0}.
            Dim counts As Long() = LookupCounts(category, word)
            counts(0) += 1
            AddWordProbability(category, word, counts)
        End Sub

        Public Overloads Sub AddNonMatch(ByVal word As String) Implements IWordsDataSource.AddNonMatch
            AddNonMatch(0, word)
        End Sub

        Public Overloads Sub AddNonMatch(ByVal category As String, ByVal word As String) Implements ICategorizedWordsDataSource.AddNonMatch
            AddNonMatch(Int32.Parse(category), word)
        End Sub

        Private Overloads Sub AddNonMatch(ByVal category As Integer, ByVal word As String)
            ' Same as AddMatch, but on index 1, the non-match count.
            Dim counts As Long() = LookupCounts(category, word)
            counts(1) += 1
            AddWordProbability(category, word, counts)
        End Sub

        ''' <summary>
        ''' Clears the cache and the change flag first, so a reload replaces all in-memory state
        ''' with the table's contents.
        ''' </summary>
        Private Sub LoadWordFrequencies()
            logger.Log(2, "Loading word frequencies")
            change = False
            initialized = False
            sw.Reset()
            sw.Start()
            ' Resetting here too means a Cancel issued during the table checks is forgotten; only
            ' a Cancel after this point stops the load.
            bStopped = False
            wordProbabilities.Clear()
            Dim conn As Data.SQLite.SQLiteConnection = connectionManager.GetConnection
            Dim reader As Data.IDataReader = Nothing

            Try
                Dim cmd As Data.SQLite.SQLiteCommand = Nothing

                cmd = New Data.SQLite.SQLiteCommand( _
                "SELECT [" & categoryColumn & "]" & _
                ", [" & wordColumn & "]" & _
                ", [" & matchCountColumn & "]" & _
                ", [" & nonMatchCountColumn & "]" & _
                " FROM " & tableName _
                , conn)

                reader = cmd.ExecuteReader()
                logger.Log(2, "Words database loading.  Elapsed time is {0} milliseconds.", sw.ElapsedMilliseconds)
                ' Restarting after ExecuteReader excludes query start-up time from the rate
                ' SecondsRemaining extrapolates.
                sw.Reset()
                sw.Start()
                ' Rather than use the Count property of the table/datareader
                ' which first fetches everything to compute the count, just
                ' do the counting as you read.  This is faster.
                numberOfWordsLoaded = 0

                ' Read runs before the flag test, so after a Cancel one more row is consumed but
                ' not cached.
                While reader.Read AndAlso bStopped = False

                    numberOfWordsLoaded = numberOfWordsLoaded + 1
                    Dim probabilities(1) As Long

                    probabilities(0) = reader.GetInt64(2)
                    probabilities(1) = reader.GetInt64(3)

                    ' Column order follows the SELECT: 0 category, 1 word, 2 match count, 3
                    ' non-match count.
                    Dim category As Integer = reader.GetInt32(0)
                    CacheWordProbability(category, reader.GetString(1), probabilities)
                End While

                ' Only a complete load records its row count as the expected total for the next
                ' load's estimate.
                If Not bStopped Then
                    totalNumberOfWords = numberOfWordsLoaded
                    UpdateProgress(totalNumberOfWords, wordProbabilities.Count)
                End If

            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
                ' The partial cache is dropped so no half-loaded counts are served. The exception
                ' then reaches Init, which logs it.
                wordProbabilities.Clear()
                Throw New WordsDataSourceException("Exception encountered while loading words into cache: ", ex)
            Finally
                If Not reader Is Nothing Then
                    reader.Close()
                End If

            End Try

            ' A cancelled load, like one that fails while reading, leaves nothing cached and
            ' IsInitialized false.
            If bStopped Then
                logger.Log(2, "Cancelling load.")
                initialized = False
                wordProbabilities.Clear()
            Else
                initialized = True
            End If

            logger.Log(2, "Cache initialization complete.  Elapsed time is {0} milliseconds.", sw.ElapsedMilliseconds)
        End Sub

        ''' <summary>
        ''' Chooses between UPDATE and INSERT by probing for the category and word pair. The probe's
        ''' reader is closed before the write runs on the same connection.
        ''' </summary>
        Private Sub UpdateDB(ByVal category As Integer, ByVal word As String, ByVal counts As Long())
            Try
                ' now try to update the appropriate row
                Dim updateCheck As Data.IDbCommand = GetUpdateCheckCommand(category, word)
                Dim reader As Data.IDataReader = updateCheck.ExecuteReader()
                If Not reader.Read() Then
                    ' Doesn't seem to be a category/word pair in the database, insert one
                    reader.Close()
                    InsertWordProbability(category, word, counts)
                Else
                    reader.Close()
                    UpdateWordProbability(category, word, counts)
                End If
            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
                Throw New WordsDataSourceException("Exception encountered while persisting word probabiliyy: ", ex)
            End Try

        End Sub

        Private Sub InsertWordProbability(ByVal category As Integer, ByVal word As String, ByVal counts As Long())
            Try
                ' The connection is used only when the prepared command is first built; later
                ' calls reuse the command with its original connection.
                Dim conn As Data.SQLite.SQLiteConnection = DirectCast(connectionManager.GetConnection, Data.SQLite.SQLiteConnection)

                If wordInsertCommand Is Nothing Then
                    wordInsertCommand = New Data.SQLite.SQLiteCommand( _
                        "INSERT INTO " & tableName & " ([" & wordColumn & "], [" & categoryColumn & "], [" & matchCountColumn & "], [" & nonMatchCountColumn & "]) VALUES (@word, @category, @matchCount, @nonMatchCount)", _
                         conn)
                    wordInsertCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@word"))
                    wordInsertCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@category"))
                    wordInsertCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@matchCount"))
                    wordInsertCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@nonMatchCount"))
                    wordInsertCommand.Prepare()
                End If

                wordInsertCommand.Parameters("@word").Value = word
                wordInsertCommand.Parameters("@category").Value = category
                wordInsertCommand.Parameters("@matchCount").Value = counts(0)
                wordInsertCommand.Parameters("@nonMatchCount").Value = counts(1)
                ' Attaches whatever transaction BeginTransaction opened; the field is Nothing when
                ' none is open.
                wordInsertCommand.Transaction = DirectCast(transaction, Data.SQLite.SQLiteTransaction)
                wordInsertCommand.ExecuteNonQuery()

                ' Each new row adds one to the expected total and appends a history row, so a
                ' later Init estimates with the grown table.
                totalNumberOfWords = totalNumberOfWords + 1
                UpdateProgress(totalNumberOfWords, wordProbabilities.Count)

            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
                Throw New WordsDataSourceException("Exception encountered while inserting word probability into database: ", ex)
            End Try

        End Sub

        ''' <summary>
        ''' Builds the existence probe once and rebinds its two parameters on each call; UpdateDB
        ''' closes the reader it returns.
        ''' </summary>
        Private Function GetUpdateCheckCommand(ByVal category As Integer, ByVal word As String) As Data.IDbCommand
            Dim conn As Data.SQLite.SQLiteConnection = DirectCast(connectionManager.GetConnection, Data.SQLite.SQLiteConnection)
            If updateCheckCommand Is Nothing Then
                updateCheckCommand = New Data.SQLite.SQLiteCommand( _
                     "SELECT [" & matchCountColumn & "], [" & nonMatchCountColumn & "]" & _
                     " FROM " & tableName & _
                     " WHERE [" & wordColumn & "]=@word AND [" & categoryColumn & "]=@category" _
                     , conn)
                updateCheckCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@word"))
                updateCheckCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@category"))
                updateCheckCommand.Prepare()
            End If
            updateCheckCommand.Parameters("@word").Value = word
            updateCheckCommand.Parameters("@category").Value = category
            Return updateCheckCommand
        End Function

        ''' <summary>
        ''' Overwrites both counts of an existing row. The row count does not change, so no history
        ''' row is added here.
        ''' </summary>
        Private Sub UpdateWordProbability(ByVal category As Integer, ByVal word As String, ByVal counts As Long())
            Dim conn As Data.SQLite.SQLiteConnection = DirectCast(connectionManager.GetConnection, Data.SQLite.SQLiteConnection)
            If wordUpdateCommand Is Nothing Then
                wordUpdateCommand = New Data.SQLite.SQLiteCommand( _
                     "UPDATE " & tableName & _
                     " SET [" & matchCountColumn & "]=@matchCount, [" & nonMatchCountColumn & "]=@nonMatchCount" & _
                     " WHERE [" & wordColumn & "]=@word AND [" & categoryColumn & "]=@category" _
                     , conn)
                wordUpdateCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@word"))
                wordUpdateCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@category"))
                wordUpdateCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@matchCount"))
                wordUpdateCommand.Parameters.Add(New Data.SQLite.SQLiteParameter("@nonMatchCount"))
                wordUpdateCommand.Prepare()
            End If
            wordUpdateCommand.Parameters("@word").Value = word
            wordUpdateCommand.Parameters("@category").Value = category
            wordUpdateCommand.Parameters("@matchCount").Value = counts(0)
            wordUpdateCommand.Parameters("@nonMatchCount").Value = counts(1)
            wordUpdateCommand.Transaction = DirectCast(transaction, Data.SQLite.SQLiteTransaction)
            wordUpdateCommand.ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Returns the stored flag (1 or 0 as SetClassifiable writes it), or 0 when the folder has
        ''' no row, matching the column default. Nothing is written here.
        ''' </summary>
        Public Function IsClassifiable(ByVal folderId As Integer) As Integer Implements IWordsDataSource.IsClassifiable
            ' The value 2 survives only when an exception skips both assignments below.
            Dim result As Integer = 2
            Dim conn As Data.SQLite.SQLiteConnection = Nothing

            Try
                conn = connectionManager.GetConnection
                Dim cmd As Data.SQLite.SQLiteCommand = Nothing
                cmd = New Data.SQLite.SQLiteCommand("SELECT [Classifiable] FROM NClassifier_SelectedCategories WHERE CategoryId='" & folderId & "'", conn)

                Dim reader As Data.IDataReader = cmd.ExecuteReader()

                If reader.Read Then
                    result = reader.GetInt32(0)
                Else
                    logger.Log(2, "No tracking data for folder {0}.  Adding.", folderId)
                    result = 0 'Default in SQL is 0
                End If

                reader.Close()

            Catch ex As Exception
                logger.Log(1, "IsClassifiable failed with exception: ", ex)
            End Try
            Return result
        End Function

        ''' <summary>
        ''' If the folder already has a row, the cache is brought in line before the flag is
        ''' updated. Turning it off removes the category and subtracts its word count; turning it on
        ''' loads the category with updateCache if absent. A folder with no row just gets one
        ''' inserted, and its cache is left as it is. Returns True once the write runs and False if
        ''' any step throws, with the exception logged.
        ''' </summary>
        Public Function SetClassifiable(ByVal folderId As Integer, ByVal classifiable As Boolean) As Boolean Implements IWordsDataSource.SetClassifiable
            Dim result As Boolean = False
            Dim conn As Data.SQLite.SQLiteConnection = Nothing
            Try
                conn = connectionManager.GetConnection
                Dim cmd As Data.SQLite.SQLiteCommand = Nothing

                Dim iClassifiable As Integer
                If classifiable Then iClassifiable = 1 Else iClassifiable = 0

                cmd = New Data.SQLite.SQLiteCommand("SELECT [Classifiable] FROM NClassifier_SelectedCategories WHERE CategoryId=" & folderId, conn)

                Dim reader As Data.IDataReader = cmd.ExecuteReader()

                If reader.Read Then
                    If classifiable = False Then
                        If wordProbabilities.ContainsKey(folderId) Then
                            Dim discard As Hashtable = DirectCast(wordProbabilities(folderId), Hashtable)
                            ' Example: dropping a category of 120 cached words from a total of
                            ' 1000 leaves 880, recorded with one fewer category.
                            totalNumberOfWords -= discard.Count
                            wordProbabilities.Remove(folderId)
                            UpdateProgress(totalNumberOfWords, wordProbabilities.Count)
                        End If
                    Else
                        If wordProbabilities.ContainsKey(folderId) = False Then
                            updateCache(folderId)
                        End If
                    End If
                    cmd = New Data.SQLite.SQLiteCommand( _
                     "UPDATE NClassifier_SelectedCategories SET [Classifiable]=" & iClassifiable & " WHERE CategoryId=" & folderId _
                     , conn)
                Else
                    cmd = New Data.SQLite.SQLiteCommand("INSERT INTO NClassifier_SelectedCategories (CategoryId,Classifiable) VALUES (" & folderId & "," & iClassifiable & ")", conn)
                End If

                ' The reader is closed before the write command runs on the same connection.
                reader.Close()

                cmd.ExecuteNonQuery()
                result = True

            Catch ex As Exception
                logger.Log(1, "Exception: ", ex)
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Reads one category's rows into the cache inside a serializable transaction on the
        ''' manager's connection. It adds one to totalNumberOfWords per row and records progress at
        ''' the end. While the shared bStopped flag is set, the loop stops and the Else clears every
        ''' category in the cache, not just this one.
        ''' </summary>
        Private Sub updateCache(ByVal folderId As Integer)
            Dim conn As Data.SQLite.SQLiteConnection = CType(connectionManager.GetConnection, Data.SQLite.SQLiteConnection)
            Dim writeTransaction As IDbTransaction = conn.BeginTransaction(IsolationLevel.Serializable)

            Dim cmd As New Data.SQLite.SQLiteCommand( _
                "SELECT [" & categoryColumn & "]" & _
                ", [" & wordColumn & "]" & _
                ", [" & matchCountColumn & "]" & _
                ", [" & nonMatchCountColumn & "]" & _
                " FROM " & tableName & _
                " WHERE CategoryId=" & folderId _
                , conn)

            Dim reader As Data.IDataReader = cmd.ExecuteReader()

            While reader.Read AndAlso bStopped = False

                totalNumberOfWords = totalNumberOfWords + 1
                Dim probabilities(1) As Long

                probabilities(0) = reader.GetInt64(2)
                probabilities(1) = reader.GetInt64(3)

                CacheWordProbability(reader.GetInt32(0), reader.GetString(1), probabilities)
            End While
            If Not bStopped = True Then
                UpdateProgress(totalNumberOfWords, wordProbabilities.Count)
            Else
                wordProbabilities.Clear()
            End If
            writeTransaction.Commit()
            reader.Close()
        End Sub

    End Class

End Namespace
