Imports System.Threading

Imports TelvoTra.Data
Imports System.Data.SqlClient

Namespace TelvoTra
Partial Public Class MsSQLData
    Implements IDatabase

#Region "Member Fields"

    ''' <summary>
    ''' Runs SQL Server queries and commands behind the IDatabase interface in one of two modes, set
    ''' by bUseConnectionPooling. With pooling on, each query, non-query and Connected check opens
    ''' its own connection from the stored server, database, user and password. With pooling off,
    ''' Connect must succeed first so that the shared oConn is open, and later calls run on it until
    ''' Disconnect. Enum values pick predefined SQL, which runs with positional arguments through
    ''' RunQueryInternal or ExecuteNonQuery. TestDatabaseConnection holds the connect logic for
    ''' Connect and TestConnection, turns failures into ConnectResultEnum values and keeps the
    ''' exception text in sLastSystemError.
    ''' </summary>
    Private bUseConnectionPooling As Boolean
    ''' <summary>
    ''' The one long-lived connection, used only when pooling is off. Connect fills it through
    ''' TestDatabaseConnection, and Disconnect sets it back to Nothing.
    ''' </summary>
    Private oConn As SqlClient.SqlConnection
    Private iPort As Integer
    Private sServerName As String
    Private sDatabaseName As String
    Private sUserName As String
    Private sPassword As String
    ''' <summary>
    ''' When True, readers open with CommandBehavior.SequentialAccess. RunQueryInternal reads it in
    ''' both modes, and RunQuerySequentialAccess sets it only for the length of one call.
    ''' </summary>
    Private bIsSequentialAccess As Boolean
    ''' <summary>
    ''' Starts False. When True, ExecuteNonQuery and the enum RunQuery pass every argument through
    ''' CheckInjection before the SQL runs.
    ''' </summary>
    Private bReplaceSQLChars As Boolean = False
    ''' <summary>
    ''' Holds the last control error.
    ''' </summary>
    Private sLastSystemError As String = String.Empty

#End Region


    ''' <summary>
    ''' Gets or sets the database name.
    ''' </summary>
    ''' <value>The name of the database.</value>
    Public Property DatabaseName() As String Implements TelvoTra.Data.IDatabase.DatabaseName
        Get
            Return sDatabaseName
        End Get
        Set(ByVal Value As String)
            sDatabaseName = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the database server password.
    ''' </summary>
    ''' <value>The password.</value>
    Public Property Password() As String Implements TelvoTra.Data.IDatabase.Password
        Get
            Return sPassword
        End Get
        Set(ByVal Value As String)
            sPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or Sets the TCP/IP port to connect through.
    ''' </summary>
    ''' <value>The port.</value>
    Public Property Port() As Integer Implements TelvoTra.Data.IDatabase.Port
        Get
            Return iPort
        End Get
        Set(ByVal Value As Integer)
            iPort = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the database server name or IP address
    ''' </summary>
    ''' <value>The name of the server.</value>
    Public Property ServerName() As String Implements TelvoTra.Data.IDatabase.ServerName
        Get
            Return sServerName
        End Get
        Set(ByVal Value As String)
            sServerName = Value
        End Set
    End Property

    ''' <summary>
    ''' Retrieves whether or not a table exists.
    ''' </summary>
    ''' <param name="sTableName">Name of the table to validate.</param>
    ''' <returns>
    ''' True if the table exist, False if it does not exist.
    ''' </returns>
    Public Function TableExists(ByVal sTableName As String) As Boolean _
        Implements IDatabase.TableExists

        Return False

    End Function

    ''' <summary>
    ''' Gets or sets the database server user name.
    ''' </summary>
    ''' <value>The name of the user.</value>
    Public Property UserName() As String Implements TelvoTra.Data.IDatabase.UserName
        Get
            Return sUserName
        End Get
        Set(ByVal Value As String)
            sUserName = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets permission to get a connection to the database.
    ''' </summary>
    ''' <remarks>If connection pooling is enabled a new open connection
    ''' is returned, otherwise the current connection is returned.</remarks>
    Public ReadOnly Property Connection() As System.Data.IDbConnection Implements TelvoTra.Data.IDatabase.Connection
        Get
            If Me.bUseConnectionPooling Then
                AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.Connection property called when connection pooling is enabled.")
                ' Each read of this property opens a brand-new connection that this class does not
                ' keep, so the caller owns it and must close it. An open failure is not caught
                ' here and reaches the caller. With pooling off, the shared oConn is returned as
                ' is, and it is Nothing if Connect has not succeeded.
                Return MsSQLData.Connect(Me.sServerName, _
                        Me.sDatabaseName, Me.sUserName, _
                        Me.sPassword)
            Else
                Return Me.oConn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets whether the database is connected or not.
    ''' </summary>
    ''' <returns>True if the connection is valid and active otherwise false.</returns>
    Public ReadOnly Property Connected() As Boolean Implements TelvoTra.Data.IDatabase.Connected
        Get
            ' Stays False when opening the test connection throws, so in pooled mode this getter
            ' reports failure instead of throwing.
            Dim bRet As Boolean = False
            If Me.bUseConnectionPooling Then
                Try
                    ' With pooling on there is no kept connection to inspect, so the check opens a
                    ' fresh one, tests its state and closes it. Every call therefore costs a round
                    ' trip to the server.
                    Using oConnection As SqlClient.SqlConnection = Connect( _
                            Me.sServerName, _
                            Me.sDatabaseName, Me.sUserName, _
                            Me.sPassword)

                        bRet = ValidateConnection(oConnection)
                        ' Closed inside the Using so the test connection is released right after
                        ' the state check.
                        oConnection.Close()
                    End Using
                Catch ex As Exception
                    AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.Connected property threw [two] {0} [{1}] [{2}] exception: {3}", Me.sDatabaseName, Me.sServerName, Me.sUserName, ex.ToString)
                End Try
            Else
                ' Pooling off: the answer comes only from oConn.State, without contacting the
                ' server.
                bRet = ValidateConnection(oConn)
            End If
            Return bRet
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets whether to use a Connection Pooling mechanism or not.
    ''' </summary>
    Public Property UseConnectionPooling() As Boolean Implements TelvoTra.Data.IDatabase.UseConnectionPooling
        Get
            Return Me.bUseConnectionPooling
        End Get
        Set(ByVal Value As Boolean)
            AppLog2.Log.LogMessage(2, "TelvoTra.DatabaseUtils.MsSQLData.UseConnectionPooling Property set to: {0}", Value)
            ' Changing the mode neither opens nor closes oConn, so a connection opened earlier by
            ' Connect stays open while pooled calls ignore it.
            Me.bUseConnectionPooling = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets the last system error message.
    ''' </summary>
    ''' <remarks>
    ''' This value is set whenever the TestConnection function is 
    ''' called and an SystemError is returned.
    ''' </remarks>
    Public ReadOnly Property LastSystemError() As String Implements TelvoTra.Data.IDatabase.LastSystemError
        Get
            ' Only the catch block in TestDatabaseConnection writes this value, and a later
            ' successful connect does not clear it, so it can still hold an earlier failure.
            Return sLastSystemError
        End Get
    End Property

#Region "Shared Functions"

    ''' <summary>
    ''' Crates a connection string
    ''' </summary>
    ''' <remarks>Shared method used to create a connection string.</remarks>
    Private Shared Function CreateConnectionString( _
            ByVal sServerName As String, _
            ByVal sDatabase As String, _
            ByVal sUserName As String, _
            ByVal sPassword As String) As String

        ' Trusted_Connection=False means SQL authentication with the given user and password, and
        ' opening waits at most 20 seconds. Values go in verbatim; for example, server db1,
        ' database arch, user u and password p give "Server=db1;Database=arch;User
        ' ID=u;Password=p;Trusted_Connection=False;Connection Timeout=20". No
        ' MultipleActiveResultSets key is set, so a connection holds only one open reader at a
        ' time.
        Return String.Format("Server={0};Database={1};User ID={2};Password={3};Trusted_Connection=False;Connection Timeout=20", _
                sServerName, sDatabase, _
                sUserName, sPassword)

    End Function

    ''' <summary>
    ''' Connects to the database specified by the parameters passed.
    ''' </summary>
    ''' <remarks>The connection is automatically opened when returned.</remarks>
    Private Shared Function Connect( _
            ByVal sServerName As String, _
            ByVal sDatabase As String, _
            ByVal sUserName As String, _
            ByVal sPassword As String) As SqlClient.SqlConnection

        ' Each call makes a new SqlConnection object. Because the connection string is the same
        ' each time, SqlClient's own pool can reuse a physical connection underneath.
        Dim oNewConn As New SqlClient.SqlConnection( _
            CreateConnectionString(sServerName, sDatabase, _
                sUserName, sPassword))
        ' Open throws on a bad server, a bad login or a timeout, so callers get either an open
        ' connection or an exception.
        oNewConn.Open()  'Connect automatically opens.
        Return oNewConn

    End Function

    ''' <summary>
    ''' Disconnects and disposes of connection.
    ''' </summary>
    ''' <remarks>
    ''' This method validates before attempting to disconnect.
    ''' </remarks>
    Private Shared Sub Disconnect(ByRef oConn As SqlClient.SqlConnection)

        Try
            ' ByRef lets this clear the caller's own variable, so afterwards Me.oConn or the
            ' caller's local is Nothing and ValidateConnection on it returns False.
            If Not oConn Is Nothing Then
                AppLog2.Log.LogMessage(3, "TelvoTra.DatabaseUtils.MsSQLData.Disconnect closing connection, state {0}.", oConn.State)

                ' Close runs only for a connection that is neither Closed nor Broken. A Broken one
                ' is just dropped by clearing the reference.
                If ValidateConnection(oConn) Then oConn.Close()

                oConn = Nothing
            Else
                AppLog2.Log.LogMessage(3, "TelvoTra.DatabaseUtils.MsSQLData.Disconnect called with Null Connection object")
            End If
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so Disconnect never throws. If Close throws,
            ' the reference is not cleared, because the assignment after it is skipped.
            AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.Disconnect threw exception: {0}", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Validates a connection by checking the state.
    ''' </summary>
    ''' <returns>True if connection is valid otherwise false.</returns>
    Private Shared Function ValidateConnection( _
            ByVal oConn As SqlClient.SqlConnection) As Boolean

        ' OrElse stops before State is read on Nothing. Open, Connecting, Executing and Fetching
        ' all count as valid; for example, a connection in Connecting returns True.
        If oConn Is Nothing OrElse (oConn.State = ConnectionState.Closed Or _
            oConn.State = ConnectionState.Broken) Then
            Return False
        End If
        Return True

    End Function

#End Region

    ''' <summary>
    ''' Test a database connection.
    ''' </summary>
    ''' <remarks>The system error will be filled if an error occurs.
    ''' This does not create a connection that can be pooled.</remarks>
    Private Function TestDatabaseConnection( _
            ByRef oConn As SqlClient.SqlConnection) As ConnectResultEnum

        ' SystemError is the result for any exception whose message matches neither login text
        ' below, and also when ValidateConnection is False after Connect returns.
        Dim oRes As ConnectResultEnum = ConnectResultEnum.SystemError
        ' Clears the ByRef target first, so a failed attempt leaves Nothing rather than an older
        ' connection. From both Connect and TestConnection the target is already Nothing here, so
        ' only the null-connection message is logged.
        Disconnect(oConn) 'May be unnecessary

        ' All four settings must be non-empty before any network attempt. For example, an empty
        ' password returns MissingParameter at once and leaves sLastSystemError untouched.
        If String.IsNullOrEmpty(Me.sServerName) Or _
            String.IsNullOrEmpty(Me.sDatabaseName) Or _
            String.IsNullOrEmpty(Me.sUserName) Or _
            String.IsNullOrEmpty(Me.sPassword) Then

            oRes = ConnectResultEnum.MissingParameter
        Else
            Try
                ' Through ByRef, the new open connection lands in the caller's variable: Me.oConn
                ' when called from Connect, or a local that TestConnection then disconnects.
                oConn = MsSQLData.Connect(Me.sServerName, _
                        Me.sDatabaseName, Me.sUserName, _
                        Me.sPassword)
                ' Connect has already opened the connection, so the state check normally passes
                ' and the result becomes Connected.
                If ValidateConnection(oConn) Then oRes = ConnectResultEnum.Connected
            Catch ex As Exception
                ' Keeps the full exception text, stack trace included, for LastSystemError.
                Me.sLastSystemError = ex.ToString
                AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.TestDatabaseconnection() threw [testdb] {0} [{1}] [{2}] exception: {3}", Me.sDatabaseName, Me.sServerName, Me.sUserName, Me.sLastSystemError)

                Dim sMessage As String = ex.Message
                ' Failures are classified by lower-cased message text. A message containing
                ' "Cannot open database requested in login" or "Connection failed." becomes
                ' InvalidUserNamePassword, and any other message, such as a timeout, stays
                ' SystemError. The result therefore depends on the exact wording SqlClient
                ' produces.
                If sMessage.ToLower.Contains("cannot open database requested in login") Then
                    oRes = ConnectResultEnum.InvalidUserNamePassword
                ElseIf sMessage.ToLower.Contains("connection failed.") Then
                    oRes = ConnectResultEnum.InvalidUserNamePassword
                End If
            End Try

        End If

        Return oRes

    End Function

    ''' <summary>
    ''' Opens a connection to the specified database.
    ''' </summary>
    Public Function Connect() As ConnectResultEnum _
        Implements TelvoTra.Data.IDatabase.Connect
        ' Always stores into the shared oConn, whatever bUseConnectionPooling says. In pooled mode
        ' the query, non-query and Connected paths ignore it.
        Disconnect() 'Make sure old connection is closed.
        Return Me.TestDatabaseConnection(Me.oConn)
    End Function

    ''' <summary>
    ''' Tests a database connection.
    ''' </summary>
    ''' <remarks>The system error will be filled if an error occurs.</remarks>
    Public Function TestConnection() As ConnectResultEnum _
        Implements TelvoTra.Data.IDatabase.TestConnection

        Dim oConn As SqlClient.SqlConnection = Nothing

        ' Uses a local, so the shared oConn is left untouched. The test connection is opened and
        ' closed within this call, and a successful test leaves nothing open.
        Dim oRes As ConnectResultEnum = Me.TestDatabaseConnection(oConn)
        Disconnect(oConn)
        Return oRes

    End Function


    ''' <summary>
    ''' Disconnects the record set object and releases its resources.
    ''' </summary>
    ''' <remarks>This call will discard any data it may have had.</remarks>
    Public Sub Disconnect() Implements TelvoTra.Data.IDatabase.Disconnect
        ' Closes the shared connection if it is valid and sets oConn to Nothing, so in non-pooled
        ' mode Connected returns False until Connect runs again.
        Disconnect(Me.oConn) 'Make sure old connection is closed.
    End Sub

    ''' <summary>
    ''' Runs a SQL Query against the database.
    ''' </summary>
    Private Function RunQueryInternal(ByVal sSQL As String, ByVal ParamArray args() As Object) As IDataReader

        If Me.bUseConnectionPooling Then
            Dim oDataReader As DataReaderWrapper = Nothing
            Try
                AppLog2.Log.LogMessage(2, "TelvoTra.DatabaseUtils.MsSQLData.RunQuery() Executing.")

                oDataReader = New DataReaderWrapper


                ' A fresh connection for each query. It is not closed here: it goes to the
                ' wrapper's Load together with the sequential-access flag and True, and the
                ' wrapper is returned to the caller.
                Dim oCon As SqlClient.SqlConnection = Connect( _
                        Me.ServerName, _
                        Me.DatabaseName, Me.UserName, _
                        Me.Password)

                oDataReader.Load(sSQL, oCon, _
                    Me.bIsSequentialAccess, True, args)

                Return oDataReader
            Catch EX As Exception
                AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.RunQuery() threw exception: {0}", EX.ToString)
                ' Any failure, whether opening the connection or in Load, is logged in full and
                ' replaced by a SystemException with fixed text. Callers therefore see the
                ' original error only in the log.
                Throw New System.SystemException(
                    "Database Exception thrown....is the table there? " +
                                    "Does DML code follow new code standards? " +
                                    "-----Whats betting you ran SET PdSQL=func_colName! " +
                                    "It is now func_colName, sorry! Why? " + _
                                    "Coding style safety and " +
                                    "Function tieing in to multiple DMLs." +
                                    "This may also be a permissions issue.")

            End Try
        Else
            ' Pooling off needs a valid shared connection. When Connected is False this returns
            ' Nothing rather than throwing, so callers must test the result before calling Read.
            If Me.Connected Then
                Dim oDR As SqlClient.SqlDataReader = Nothing
                Try
                    AppLog2.Log.LogMessage(2, "TelvoTra.DatabaseUtils.MsSQLData.RunQuery() Executing function.")
                    ' Runs on the shared oConn. Since the connection string does not enable
                    ' multiple active result sets, a reader left open from an earlier call blocks
                    ' the next command on this instance.
                    Dim oCmd As New SqlClient.SqlCommand(sSQL, Me.oConn)
                    AddParameters(oCmd, args)
                    ' SequentialAccess streams each row, so columns must be read in ordinal order
                    ' and each column only once.
                    If Me.bIsSequentialAccess Then
                        oDR = oCmd.ExecuteReader(System.Data.CommandBehavior.SequentialAccess)
                    Else
                        oDR = oCmd.ExecuteReader()
                    End If
                Catch EX As Exception
                    AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.RunQuery() threw exception: {0}", EX.ToString)
                    Throw New System.SystemException(
                    "Database Exception thrown....is the table there? " + _
                                    "Does DML code follow new code standards? " + _
                                    "-----Whats betting you ran SET PdSQL=func_colName! " + _
                                    "It is now func_colName, sorry! Why? " + _
                                    "Coding style safety and " + _
                                    "Function tieing in to multiple DMLs." + _
                                    "This may also be a permissions issue.")
                End Try

                ' Returned open and still tied to oConn. Closing it frees the connection for the
                ' next command.
                Return oDR
            Else
                AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.RunQuery() called when connection not in valid state.")
                Return Nothing
            End If
        End If

    End Function

    ''' <summary>
    ''' Runs a SQL Non-Query against the database.
    ''' </summary>
    ''' <returns>The number of rows affected, or -1 if nothing was run.</returns>
    Public Function ExecuteNonQuery(ByVal nonQuery As GlobalNonQueryEnum,
                                    ByVal ParamArray args() As Object) As Integer Implements IDatabase.ExecuteNonQuery


        Dim sSql As String = String.Empty
        ' Stays -1 when the enum has no SQL, or when pooling is off and there is no valid
        ' connection. SqlCommand.ExecuteNonQuery itself also returns -1 for statements other than
        ' INSERT, UPDATE and DELETE.
        Dim iRecordsAffected As Integer = -1

        If Me.bReplaceSQLChars Then
            ' Every argument is replaced by its quote-doubled string form, so typed values such as
            ' integers reach AddParameters as strings. A Nothing argument makes ToString throw. An
            ' empty args array skips the loop, because its upper bound is -1.
            For i As Integer = 0 To args.GetUpperBound(0)
                args(i) = CheckInjection(args(i).ToString)
            Next
        End If

        ' Maps each supported command to its SQL constant. Any other enum value leaves sSql empty
        ' and falls into the logging branch below without touching the database.
        Select Case nonQuery
            Case GlobalNonQueryEnum.RemoveLock01
                sSql = SQL_REMOVELOCK_01

            Case GlobalNonQueryEnum.RemoveLock02
                sSql = SQL_REMOVELOCK_02

            Case GlobalNonQueryEnum.AddLock01
                sSql = SQL_ADDLOCK_01

            Case GlobalNonQueryEnum.AddLock02
                sSql = SQL_ADDLOCK_02

            Case GlobalNonQueryEnum.SetSessionDetails01
                sSql = SQL_SET_SESSION_01

            Case GlobalNonQueryEnum.UpdateUserEmail01
                sSql = SQL_UPDATE_USER_EMAIL_01

            Case GlobalNonQueryEnum.UpdateWidthHeight
                sSql = SQL_UPDATE_WIDTH_HEIGHT

        End Select

        If String.IsNullOrEmpty(sSql) Then
            AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.ExecuteNonQuery( enum: {0} ) UNSUCCESSFUL. Function Declataion currently not supported, comming soon!", nonQuery.ToString)

        Else
            ' Times both modes, including opening the pooled connection. The elapsed milliseconds
            ' are logged with the row count even when nothing ran because the shared connection
            ' was not valid.
            Dim oSWatch As Stopwatch = Stopwatch.StartNew

            If Me.bUseConnectionPooling Then
                Try
                    AppLog2.Log.LogMessage(3, "TelvoTra.DatabaseUtils.MsSQLData.ExecuteNonQuery() Executing function.")

                    ' Both Using blocks dispose the command and the connection even when
                    ' ExecuteNonQuery throws. The explicit Close only runs on the success path.
                    Using oConnection As SqlClient.SqlConnection = Connect( _
                            Me.ServerName, _
                            Me.DatabaseName, Me.UserName, _
                            Me.Password)

                        Using oCmd As New SqlClient.SqlCommand(sSql, oConnection)
                            AddParameters(oCmd, args)
                            iRecordsAffected = oCmd.ExecuteNonQuery
                        End Using
                        oConnection.Close()
                    End Using
                Catch EX As Exception
                    AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.ExecuteNonQuery() tryCatch exception: {0}", EX.ToString)
                    ' The original exception is logged above, and callers receive only this
                    ' fixed-text SystemException.
                    Throw New System.SystemException(
                        "Database Exception thrown " &
                    "Did you put the ID in the Procedure name. " &
                    "Does DML code follow new code standards? ")
                End Try
            Else
                ' Pooling off with no valid shared connection logs and returns -1 without
                ' throwing, unlike a failing command, which throws.
                If Me.Connected Then
                    Try
                        Using oCmd As New SqlClient.SqlCommand(sSql, Me.oConn)
                            AddParameters(oCmd, args)
                            iRecordsAffected = oCmd.ExecuteNonQuery
                        End Using
                    Catch EX As Exception
                        AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.ExecuteNonQuery() tryCatch exception: {0}", EX.ToString)

                        Throw New SystemException(
                        "Database Exception thrown " & _
                            "Did you put the ID in the Procedure name. " & _
                            "Does DML code follow new code standards? ")
                    End Try
                Else
                    AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.ExecuteNonQuery() called when connection not in valid state.")
                End If
            End If

            AppLog2.Log.LogMessage(2, String.Format("TelvoTra.DatabaseUtils.MsSQLData.ExecuteNonQuery runtime: {0}, rows affected: {1}", oSWatch.ElapsedMilliseconds.ToString(), iRecordsAffected))
        End If

        Return iRecordsAffected

    End Function

    Private Function CheckInjection(ByVal sArg As String) As String
        ' Doubles each single quote, so O'Neil becomes O''Neil. No other character is changed.
        Return sArg.Replace("'", "''")
    End Function


    ''' <summary>
    ''' Runs a SQL Query against the database.
    ''' </summary>
    Public Function RunQuery(ByVal sSQL As String) As IDataReader _
        Implements TelvoTra.Data.IDatabase.RunQuery

        ' Passes the raw SQL straight to RunQueryInternal with no arguments, no quote rewriting,
        ' no enum lookup and no timing.
        Return RunQueryInternal(sSQL)

    End Function

    ''' <summary>
    ''' Runs a predefined SQL Query against the database.
    ''' </summary>
    ''' <param name="query">The query.</param>
    Public Function RunQuery(ByVal query As GlobalQueryEnum,
                             ByVal ParamArray args() As Object) As IDataReader Implements IDatabase.RunQuery

        Dim sSql As String = String.Empty
        Dim oDataReader As IDataReader = Nothing

        ' Same argument rewriting as ExecuteNonQuery: each value becomes its quote-doubled string,
        ' and a Nothing value throws.
        If Me.bReplaceSQLChars Then
            For i As Integer = 0 To args.GetUpperBound(0)
                args(i) = CheckInjection(args(i).ToString)
            Next
        End If

        ' Unmapped enum values leave sSql empty, so the method logs and returns Nothing, which
        ' callers must handle.
        Select Case query
            Case GlobalQueryEnum.GetFoldersQuery01
                sSql = SQL_GETFOLDERS_01

            Case GlobalQueryEnum.GetFoldersQuery02
                sSql = SQL_GETFOLDERS_02

            Case GlobalQueryEnum.GetFolderQuery01
                sSql = SQL_GETFOLDER_01

            Case GlobalQueryEnum.GetFolderQuery02
                sSql = SQL_GETFOLDER_02

            Case GlobalQueryEnum.GetChildIdsQuery01
                sSql = SQL_GETCHILDIDS_01

            Case GlobalQueryEnum.GetChildIdsQuery02
                sSql = SQL_GETCHILDIDS_02

            Case GlobalQueryEnum.GetChildIdsQuery03
                sSql = SQL_GETCHILDIDS_03

            Case GlobalQueryEnum.GetDocumentsQuery01
                sSql = SQL_GET_DOCUMENTS_01

            Case GlobalQueryEnum.GetDocumentsQuery02
                sSql = SQL_GET_DOCUMENTS_02

            Case GlobalQueryEnum.GetDocumentQuery01
                sSql = SQL_GET_MASTER_01

            Case GlobalQueryEnum.GetDocumentQuery02
                sSql = SQL_GET_MASTER_02

            Case GlobalQueryEnum.GetPageCount
                sSql = SQL_GET_PAGECOUNT

            Case GlobalQueryEnum.GetPageNrQuery
                sSql = SQL_GET_PAGENR

            Case GlobalQueryEnum.GetPageIdQuery
                sSql = SQL_GET_PAGE_ID

            Case GlobalQueryEnum.GetPageIdsQuery
                sSql = SQL_GET_PAGE_IDS

            Case GlobalQueryEnum.GetDocumentIdQuery
                sSql = SQL_GET_DOCUMENT_ID

            Case GlobalQueryEnum.GetPageContentQuery01
                sSql = SQL_GETPAGECONTENT_01

            Case GlobalQueryEnum.GetPageContentQuery02
                sSql = SQL_GETPAGECONTENT_02

            Case GlobalQueryEnum.GetPageContentQuery03
                sSql = SQL_GETPAGECONTENT_03

            Case GlobalQueryEnum.GetPageMetaData
                sSql = SQL_GETPAGEMETADATA_01

            Case GlobalQueryEnum.GetVirtualPathQuery
                sSql = SQL_GET_VIRTUAL_PATH

            Case GlobalQueryEnum.VirtualPathIdQuery
                sSql = SQL_GET_VIRTUAL_PATHS

            Case GlobalQueryEnum.GetImageInfoQuery
                sSql = SQL_GET_IMAGEINFO

            Case GlobalQueryEnum.UsersQuery01
                sSql = SQL_USERS_01

            Case GlobalQueryEnum.UsersQuery02
                sSql = SQL_USERS_02

            Case GlobalQueryEnum.LicenseInformationQuery01
                sSql = SQL_LICENSE_INFORMATION_01

            Case GlobalQueryEnum.LicenseInformationQuery02
                sSql = SQL_LICENSE_INFORMATION_02

            Case GlobalQueryEnum.LicenseInformationQuery03
                sSql = SQL_LICENSE_INFORMATION_03

            Case GlobalQueryEnum.AccessRightsQuery01
                sSql = SQL_ACCESSRIGHTS_01

            Case GlobalQueryEnum.HasLoginRightsQuery
                sSql = SQL_HASLOGINRIGHTS_01

            Case GlobalQueryEnum.LicenseInformationQuery04
                sSql = SQL_LICENSE_INFORMATION_04

            Case GlobalQueryEnum.LicenseInformationQuery05
                sSql = SQL_LICENSE_INFORMATION_05

            Case GlobalQueryEnum.LicenseInformationQuery06
                sSql = SQL_LICENSE_INFORMATION_06

            Case GlobalQueryEnum.LicenseInformationQuery07
                sSql = SQL_LICENSE_INFORMATION_07

            Case GlobalQueryEnum.LicenseInformationQuery08
                sSql = SQL_LICENSE_INFORMATION_08

            Case GlobalQueryEnum.DocumentQuery01
                sSql = SQL_DOCUMENT_01

            Case GlobalQueryEnum.ItemTypeQuery
                sSql = SQL_ITEMTYPE

            Case GlobalQueryEnum.ThumbsQuery01
                sSql = SQL_THUMBS_01

            Case GlobalQueryEnum.ThumbsQuery02
                sSql = SQL_THUMBS_02

            Case GlobalQueryEnum.LayoutQuery01
                sSql = SQL_LAYOUT_01

            Case GlobalQueryEnum.WebSessionQuery01
                sSql = SQL_WEBSESSION_01

            Case GlobalQueryEnum.GetUsersQuery01
                sSql = SQL_GETUSERS_01

            Case GlobalQueryEnum.GetUserGroups01
                sSql = SQL_GETUSERGROUPS_01

            Case GlobalQueryEnum.GetUserGroups02
                sSql = SQL_GETUSERGROUPS_02

            Case GlobalQueryEnum.GetUserGroups03
                sSql = SQL_GETUSERGROUPS_03

            Case GlobalQueryEnum.GetInfoDocumentCount
                sSql = SQL_GETINFO_DOCUMENTCOUNT

            Case GlobalQueryEnum.GetInfoFolderCount
                sSql = SQL_GETINFO_FOLDERCOUNT

            Case GlobalQueryEnum.GetInfoPageCount
                sSql = SQL_GETINFO_PAGECOUNT

        End Select

        If String.IsNullOrEmpty(sSql) Then
            AppLog2.Log.LogMessage(1, "TelvoTra.DatabaseUtils.MsSQLData.RunQuery [enum]: query {0} not support.", query.ToString)
        Else
            Dim oSWatch As Stopwatch = Stopwatch.StartNew
            oDataReader = RunQueryInternal(sSql, args)
            ' The logged time covers only opening the reader, not reading its rows, because the
            ' reader is returned unread.
            AppLog2.Log.LogMessage(2, String.Format("TelvoTra.DatabaseUtils.MsSQLData.RunQuery [runtime]: {0}", oSWatch.ElapsedMilliseconds.ToString))
        End If

        Return oDataReader

    End Function

    ''' <summary>
    ''' Runs a predefined SQL Query against the database with sequential access.
    ''' </summary>
    ''' <param name="query">The query.</param>
    Public Function RunQuerySequentialAccess(ByVal query As GlobalQueryEnum,
                                             ByVal ParamArray args() As Object) As IDataReader Implements IDatabase.RunQuerySequentialAccess
        ' The flag is an instance field read by RunQueryInternal, so any other query on this
        ' instance during the call also opens sequentially. Finally resets it to False even if
        ' RunQuery throws; it does not restore an earlier value.
        bIsSequentialAccess = True
        Try
            Return RunQuery(query, args)
        Finally
            bIsSequentialAccess = False
        End Try
    End Function

    Public Function RequestSearchInstance(archive As Archive) As Object Implements IDatabase.RequestSearchInstance
        ' Each call builds a new search object for the given archive; nothing is cached on this
        ' instance.
        Return New MsSQL_Search(archive)
    End Function

    Public Overrides Function ToString() As String
        ' In pooled mode Connected opens and closes a real connection. ToString therefore costs a
        ' server round trip and returns the NOT CONNECTED text when the server cannot be reached.
        If Me.Connected Then
            Return String.Format("DB: {0} SERVER: {1}", Me.sDatabaseName, Me.sServerName)
        Else : Return "NOT CONNECTED TO A DATABASE"
        End If
    End Function

    Partial Private NotInheritable Class DataReaderWrapper
        Implements System.Data.IDataReader

        ''' <summary>
        ''' The wrapped reader. Every forwarding member below except Close and Read uses it without
        ''' a Nothing check, so those members throw NullReferenceException until a reader has been
        ''' set.
        ''' </summary>
        Private oReader As System.Data.SqlClient.SqlDataReader
        Private oConnection As System.Data.SqlClient.SqlConnection
        Private bIsSequentialAccess As Boolean
        Private bCloseConnection As Boolean

        ''' <summary>
        ''' Leaves every field at its default. The wrapper only becomes usable once RunQueryInternal
        ''' has called Load on it.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub Close() Implements System.Data.IDataReader.Close
            ' With no reader, Close is logged and ignored instead of throwing, so it can be called
            ' on a wrapper that never received one.
            If Me.oReader Is Nothing Then
                AppLog2.Log.LogMessage(1, "SQLDataReader.close_01")
            Else
                Me.oReader.Close()
            End If
        End Sub

        Public ReadOnly Property Depth() As Integer Implements System.Data.IDataReader.Depth
            Get
                Return Me.oReader.Depth
            End Get
        End Property

        Public Function GetSchemaTable() As System.Data.DataTable Implements System.Data.IDataReader.GetSchemaTable
            Return Me.oReader.GetSchemaTable
        End Function

        Public ReadOnly Property IsClosed() As Boolean Implements System.Data.IDataReader.IsClosed
            Get
                Return Me.oReader.IsClosed
            End Get
        End Property

        Public Function NextResult() As Boolean Implements System.Data.IDataReader.NextResult
            Return Me.oReader.NextResult
        End Function

        Public Function Read() As Boolean Implements System.Data.IDataReader.Read
            ' Without a reader this logs and returns False, so a While Read loop runs zero times.
            If Me.oReader IsNot Nothing Then
                Return Me.oReader.Read
            End If
            AppLog2.Log.LogMessage(1, "SQLDataReader.read_01")
            Return False
        End Function

        Public ReadOnly Property RecordsAffected() As Integer Implements System.Data.IDataReader.RecordsAffected
            Get
                Return Me.oReader.RecordsAffected
            End Get
        End Property

        Public ReadOnly Property FieldCount() As Integer Implements System.Data.IDataRecord.FieldCount
            Get
                Return Me.oReader.FieldCount
            End Get
        End Property

        Public Function GetBoolean(ByVal i As Integer) As Boolean Implements System.Data.IDataRecord.GetBoolean
            Return Me.oReader.GetBoolean(i)
        End Function

        Public Function GetByte(ByVal i As Integer) As Byte Implements System.Data.IDataRecord.GetByte
            Return Me.oReader.GetByte(i)
        End Function

        Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements System.Data.IDataRecord.GetBytes
            Return Me.oReader.GetBytes(i, fieldOffset, buffer, bufferoffset, length)
        End Function

        Public Function GetChar(ByVal i As Integer) As Char Implements System.Data.IDataRecord.GetChar
            ' Reads exactly one character at offset 0 of column i into a one-element buffer. For
            ' an empty value nothing is copied and the char with code 0 is returned; a DBNull
            ' value throws from GetChars.
            Dim chArray(0) As Char
            Me.oReader.GetChars(i, 0, chArray, 0, 1)
            Return chArray(0)
        End Function

        Public Function GetChars(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Char, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements System.Data.IDataRecord.GetChars
            Return Me.oReader.GetChars(i, fieldOffset, buffer, bufferoffset, length)
        End Function

        Public Function GetData(ByVal i As Integer) As System.Data.IDataReader Implements System.Data.IDataRecord.GetData
            ' Calls GetData through the IDataRecord view of the SqlDataReader.
            Return CType(Me.oReader, System.Data.IDataRecord).GetData(i)
        End Function

        Public Function GetDataTypeName(ByVal i As Integer) As String Implements System.Data.IDataRecord.GetDataTypeName
            Return Me.oReader.GetDataTypeName(i)
        End Function

        Public Function GetDateTime(ByVal i As Integer) As Date Implements System.Data.IDataRecord.GetDateTime
            Return Me.oReader.GetDateTime(i)
        End Function

        Public Function GetDecimal(ByVal i As Integer) As Decimal Implements System.Data.IDataRecord.GetDecimal
            Return Me.oReader.GetDecimal(i)
        End Function

        Public Function GetDouble(ByVal i As Integer) As Double Implements System.Data.IDataRecord.GetDouble
            Return Me.oReader.GetDouble(i)
        End Function

        Public Function GetFieldType(ByVal i As Integer) As System.Type Implements System.Data.IDataRecord.GetFieldType
            Return Me.oReader.GetFieldType(i)
        End Function

        Public Function GetFloat(ByVal i As Integer) As Single Implements System.Data.IDataRecord.GetFloat
            Return Me.oReader.GetFloat(i)
        End Function

        Public Function GetGuid(ByVal i As Integer) As System.Guid Implements System.Data.IDataRecord.GetGuid
            Return Me.oReader.GetGuid(i)
        End Function

        Public Function GetInt16(ByVal i As Integer) As Short Implements System.Data.IDataRecord.GetInt16
            Return Me.oReader.GetInt16(i)
        End Function

        Public Function GetInt32(ByVal i As Integer) As Integer Implements System.Data.IDataRecord.GetInt32
            Return Me.oReader.GetInt32(i)
        End Function

        Public Function GetInt64(ByVal i As Integer) As Long Implements System.Data.IDataRecord.GetInt64
            Return Me.oReader.GetInt64(i)
        End Function

        Public Function GetName(ByVal i As Integer) As String Implements System.Data.IDataRecord.GetName
            Return Me.oReader.GetName(i)
        End Function

        Public Function GetOrdinal(ByVal name As String) As Integer Implements System.Data.IDataRecord.GetOrdinal
            Return Me.oReader.GetOrdinal(name)
        End Function

        Public Function GetString(ByVal i As Integer) As String Implements System.Data.IDataRecord.GetString
            Return Me.oReader.GetString(i)
        End Function

        Public Function GetValue(ByVal i As Integer) As Object Implements System.Data.IDataRecord.GetValue
            Return Me.oReader.GetValue(i)
        End Function

        Public Function GetValues(ByVal values() As Object) As Integer Implements System.Data.IDataRecord.GetValues
            ' Copies up to values.Length columns of the current row and returns how many were
            ' copied.
            Return Me.oReader.GetValues(values)
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean Implements System.Data.IDataRecord.IsDBNull
            Return Me.oReader.IsDBNull(i)
        End Function

        Public ReadOnly Property Item(ByVal i As Integer) As Object Implements System.Data.IDataRecord.Item
            Get
                Return Me.oReader.Item(i)
            End Get
        End Property

        Public ReadOnly Property Item(ByVal name As String) As Object Implements System.Data.IDataRecord.Item
            Get
                Return Me.oReader.Item(name)
            End Get
        End Property

        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' Standard dispose pattern: Dispose(True) does the cleanup, and SuppressFinalize tells
            ' the runtime that no finalization is needed afterwards.
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

    End Class


End Class
End Namespace
