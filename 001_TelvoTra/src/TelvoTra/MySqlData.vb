Imports TelvoTra.Data
Imports System.Data
Imports System.Diagnostics
Imports System.Data.Odbc

Namespace TelvoTra
    ''' <summary>
    ''' Implements IDatabase over ODBC in one of two modes chosen by UseConnectionPooling: when it
    ''' is True every query, command and status check opens its own connection from the stored
    ''' server, database, user and password; when it is False all work runs on the single connection
    ''' held in m_connection, which Connect opens and Disconnect closes.
    ''' </summary>
    Public Class MySqlData
        Implements IDatabase

#Region "Members"

        ''' <summary>
        ''' Backing field for UseConnectionPooling; it is read at the start of each query, command
        ''' and status check, so changing it takes effect on the next call.
        ''' </summary>
        Private m_useConnectionPool As Boolean
        ''' <summary>
        ''' The long-lived connection used only in non-pooled mode; it stays Nothing until Connect
        ''' succeeds and is set back to Nothing by Disconnect.
        ''' </summary>
        Private m_connection As OdbcConnection
        Private m_port As Integer
        Private m_ServerName As String
        Private m_databaseName As String
        Private m_userName As String
        Private m_password As String
        ''' <summary>
        ''' Read by RunQuerySQL to choose CommandBehavior.SequentialAccess; RunQuerySequentialAccess
        ''' sets it to True only for the length of its own call.
        ''' </summary>
        Private m_sequentialAccess As Boolean
        ''' <summary>
        ''' While True, ExecuteNonQuery and the enum-based RunQuery pass every argument through
        ''' RemoveSingleQuotes before formatting it into the SQL text.
        ''' </summary>
        Private m_replaceSingleQuotes As Boolean = True
        ''' <summary>
        ''' Set only in InternalConnect's catch block, to the full exception text of the last failed
        ''' connect, so it keeps the last failure even after a later successful connect.
        ''' </summary>
        Private m_lastSystemError As String = String.Empty

#End Region

#Region "Properties"

        Public Property DatabaseName As String Implements IDatabase.DatabaseName
            Get
                Return m_databaseName
            End Get
            Set(ByVal Value As String)
                m_databaseName = Value
            End Set
        End Property

        Public Property Password As String Implements IDatabase.Password
            Get
                Return m_password
            End Get
            Set(ByVal Value As String)
                m_password = Value
            End Set
        End Property

        Public Property Port As Integer Implements IDatabase.Port
            Get
                Return m_port
            End Get
            Set(ByVal Value As Integer)
                m_port = Value
            End Set
        End Property

        Public Property ServerName As String Implements IDatabase.ServerName
            Get
                Return m_ServerName
            End Get
            Set(ByVal Value As String)
                m_ServerName = Value
            End Set
        End Property

        Public Function TableExists(sTableName As String) As Boolean Implements IDatabase.TableExists
            Return False
        End Function

        Public Property UserName As String Implements IDatabase.UserName
            Get
                Return m_userName
            End Get
            Set(ByVal Value As String)
                m_userName = Value
            End Set
        End Property

        ''' <summary>
        ''' When pooling, each Get opens and returns a new connection that the caller then owns and
        ''' must close. Otherwise it returns m_connection as it is, which is Nothing before Connect
        ''' has succeeded.
        ''' </summary>
        Public ReadOnly Property Connection As IDbConnection Implements IDatabase.Connection
            Get
                If UseConnectionPooling Then
                    AppLog2.Log.LogMessage(1, StringTable.GetString(1630982170))

                    Return CreateConnection(ServerName, DatabaseName, UserName, Password)
                End If

                Return m_connection
            End Get
        End Property

        ''' <summary>
        ''' True when a usable connection exists, as judged by CheckConnection. In pooled mode this
        ''' opens a throwaway connection just to test it, so the check costs a round trip. Any
        ''' failure to open is logged and reported as False rather than thrown.
        ''' </summary>
        Public ReadOnly Property Connected As Boolean Implements IDatabase.Connected
            Get
                Dim bReturn As Boolean = False
                If UseConnectionPooling Then
                    Try
                        Using conn As OdbcConnection = CreateConnection(ServerName, DatabaseName, UserName, Password)
                            bReturn = CheckConnection(conn)
                            ' Closed explicitly before Using disposes it, so the probe connection
                            ' is never left open.
                            conn.Close()
                        End Using
                    Catch ex As Exception
                        AppLog2.Log.LogMessage(1, StringTable.GetString(1630997956), DatabaseName, ServerName, UserName, ex.ToString)
                    End Try
                Else
                    ' Only inspects the state of the held connection, so no traffic is sent; a
                    ' connection the server has dropped may still report Open here.
                    bReturn = CheckConnection(m_connection)
                End If
                Return bReturn
            End Get
        End Property

        Public Property UseConnectionPooling As Boolean Implements IDatabase.UseConnectionPooling
            Get
                Return m_useConnectionPool
            End Get
            Set(ByVal Value As Boolean)
                ' Each change is logged with the new value. The held connection is not closed when
                ' the mode changes.
                AppLog2.Log.LogMessage(2, StringTable.GetString(1631005520), Value)
                m_useConnectionPool = Value
            End Set
        End Property

        Public ReadOnly Property LastSystemError As String Implements IDatabase.LastSystemError
            Get
                Return m_lastSystemError
            End Get
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Fills the four values into the StringTable template in positions {0} server, {1}
        ''' database, {2} user, {3} password.
        ''' </summary>
        Private Shared Function CreateConnectionString(ServerName As String, DatabaseName As String, Username As String, Password As String) As String
            Return String.Format(StringTable.GetString(1630997941), ServerName, DatabaseName, Username, Password)
        End Function

        ''' <summary>
        ''' Returns an already open connection. If Open throws, the exception reaches the caller and
        ''' no connection object is returned.
        ''' </summary>
        Private Shared Function CreateConnection(ServerName As String, DatabaseName As String, Username As String, Password As String) As OdbcConnection
            Dim con As New OdbcConnection(CreateConnectionString(ServerName, DatabaseName, Username, Password))
            con.Open()
            Return con
        End Function

        ''' <summary>
        ''' ByRef so that setting con to Nothing also clears the caller's variable; Disconnect
        ''' relies on this to reset m_connection.
        ''' </summary>
        Private Shared Sub CloseConnection(ByRef con As OdbcConnection)
            Try
                If con IsNot Nothing Then
                    AppLog2.Log.LogMessage(3, StringTable.GetString(1630982434), con.State)
                    ' Close is only called when CheckConnection reports a live state, so closed or
                    ' broken connections are just dropped.
                    If CheckConnection(con) Then con.Close()
                    con = Nothing
                Else
                    AppLog2.Log.LogMessage(3, StringTable.GetString(1630983873))
                End If
            Catch ex As Exception
                AppLog2.Log.LogMessage(1, StringTable.GetString(1630983916), ex)
            End Try

        End Sub

        ''' <summary>
        ''' Nothing, Closed or Broken count as not connected; any other ConnectionState, such as
        ''' Open, Connecting, Executing or Fetching, counts as connected.
        ''' </summary>
        Private Shared Function CheckConnection(con As OdbcConnection) As Boolean
            If con Is Nothing OrElse (con.State = ConnectionState.Closed Or con.State = ConnectionState.Broken) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Shared by Connect, which passes m_connection, and TestConnection, which passes a local
        ''' variable. Any existing connection is closed first, so on any outcome other than
        ''' Connected the passed variable is Nothing.
        ''' </summary>
        Private Function InternalConnect(ByRef con As OdbcConnection) As ConnectResultEnum
            ' Starts as SystemError, so an open that fails without a recognised message, or a
            ' connection that is not live after opening, both report SystemError.
            Dim result As ConnectResultEnum = ConnectResultEnum.SystemError

            CloseConnection(con)

            ' All four settings must be non-empty. A missing one returns MissingParameter without
            ' opening anything, and nothing is logged or written to LastSystemError.
            If String.IsNullOrEmpty(ServerName) Or String.IsNullOrEmpty(DatabaseName) Or String.IsNullOrEmpty(UserName) Or String.IsNullOrEmpty(Password) Then
                Return ConnectResultEnum.MissingParameter
            End If

            Try
                con = CreateConnection(ServerName, DatabaseName, UserName, Password)

                If CheckConnection(con) Then
                    result = ConnectResultEnum.Connected
                End If
            Catch ex As Exception
                m_lastSystemError = ex.ToString
                AppLog2.Log.LogMessage(1, StringTable.GetString(1630997784), DatabaseName, ServerName, UserName, m_lastSystemError)
                Dim message = ex.Message
                ' The exception message is lowercased and tested against two StringTable entries;
                ' a match on either one maps the failure to InvalidUserNamePassword, while any
                ' other message leaves SystemError.
                If message.ToLower.Contains(StringTable.GetString(1631004896)) Then
                    result = ConnectResultEnum.InvalidUserNamePassword
                ElseIf message.ToLower.Contains(StringTable.GetString(1631004831)) Then
                    result = ConnectResultEnum.InvalidUserNamePassword
                End If
            End Try

            Return result
        End Function

#End Region

#Region "Methods"

        ''' <summary>
        ''' Always closes the current connection before opening a new one, so calling Connect twice
        ''' never leaves two connections open.
        ''' </summary>
        Public Function Connect() As ConnectResultEnum Implements IDatabase.Connect
            Disconnect()
            Return InternalConnect(m_connection)
        End Function

        ''' <summary>
        ''' Runs the same validation and open as Connect, but into a local variable that is closed
        ''' at once, so m_connection and the pooling mode are left untouched.
        ''' </summary>
        Public Function TestConnection() As ConnectResultEnum Implements IDatabase.TestConnection
            Dim con As OdbcConnection = Nothing
            Dim result As ConnectResultEnum = InternalConnect(con)
            CloseConnection(con)
            Return result
        End Function

        Public Sub Disconnect() Implements IDatabase.Disconnect
            CloseConnection(m_connection)
        End Sub

#Region "RunQuery"

        Partial Private NotInheritable Class DataReaderWrapper
            Implements IDataReader

            ''' <summary>
            ''' The OdbcDataReader to which the members below forward their calls; only Close and
            ''' Read check it for Nothing before using it.
            ''' </summary>
            Private reader As OdbcDataReader
            Private con As OdbcConnection
            Private useConnPool As Boolean
            Private isSequential As Boolean

            Public Sub New()
            End Sub

            ''' <summary>
            ''' With no reader this only logs, so calling Close on an empty wrapper never throws.
            ''' </summary>
            Public Sub Close() Implements IDataReader.Close

                If reader Is Nothing Then
                    AppLog2.Log.LogMessage(1, StringTable.GetString(1630982372))
                Else
                    reader.Close()
                End If
            End Sub

            Public ReadOnly Property Depth() As Integer Implements IDataReader.Depth
                Get
                    Return reader.Depth
                End Get
            End Property

            Public Function GetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
                Return reader.GetSchemaTable
            End Function

            Public ReadOnly Property IsClosed() As Boolean Implements IDataReader.IsClosed
                Get
                    Return reader.IsClosed
                End Get
            End Property

            Public Function NextResult() As Boolean Implements IDataReader.NextResult
                Return reader.NextResult
            End Function

            ''' <summary>
            ''' With no reader this logs and returns False, so a caller's Read loop simply ends
            ''' without rows.
            ''' </summary>
            Public Function Read() As Boolean Implements IDataReader.Read
                If reader IsNot Nothing Then
                    Return reader.Read
                End If

                AppLog2.Log.LogMessage(1, StringTable.GetString(1630982275))
                Return False
            End Function

            Public ReadOnly Property RecordsAffected() As Integer Implements IDataReader.RecordsAffected
                Get
                    Return reader.RecordsAffected
                End Get
            End Property

            Public ReadOnly Property FieldCount() As Integer Implements IDataRecord.FieldCount
                Get
                    Return reader.FieldCount
                End Get
            End Property

            Public Function GetBoolean(ByVal i As Integer) As Boolean Implements IDataRecord.GetBoolean
                Return reader.GetBoolean(i)
            End Function

            Public Function GetByte(ByVal i As Integer) As Byte Implements IDataRecord.GetByte
                Return reader.GetByte(i)
            End Function

            Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetBytes
                Return reader.GetBytes(i, fieldOffset, buffer, bufferoffset, length)
            End Function

            Public Function GetChar(ByVal i As Integer) As Char Implements IDataRecord.GetChar
                ' GetChar is built on GetChars: one character is copied from offset 0 of field i
                ' into a one-element buffer, and that character is returned.
                Dim buffer As Char() = New Char(0) {}
                reader.GetChars(i, 0, buffer, 0, 1)
                Return buffer(0)
            End Function

            Public Function GetChars(ByVal i As Integer, ByVal fieldoffset As Long, ByVal buffer() As Char, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetChars
                Return reader.GetChars(i, fieldoffset, buffer, bufferoffset, length)
            End Function

            Public Function GetData(ByVal i As Integer) As IDataReader Implements IDataRecord.GetData
                Return reader.GetData(i)
            End Function

            Public Function GetDataTypeName(ByVal i As Integer) As String Implements IDataRecord.GetDataTypeName
                Return reader.GetDataTypeName(i)
            End Function

            Public Function GetDateTime(ByVal i As Integer) As DateTime Implements IDataRecord.GetDateTime
                Return reader.GetDateTime(i)
            End Function

            Public Function GetDecimal(ByVal i As Integer) As Decimal Implements IDataRecord.GetDecimal
                Return reader.GetDecimal(i)
            End Function

            Public Function GetDouble(ByVal i As Integer) As Double Implements IDataRecord.GetDouble
                Return reader.GetDouble(i)
            End Function

            Public Function GetFieldType(ByVal i As Integer) As System.Type Implements IDataRecord.GetFieldType
                Return reader.GetFieldType(i)
            End Function

            Public Function GetFloat(ByVal i As Integer) As Single Implements IDataRecord.GetFloat
                Return reader.GetFloat(i)
            End Function

            Public Function GetGuid(ByVal i As Integer) As Guid Implements IDataRecord.GetGuid
                Return reader.GetGuid(i)
            End Function

            Public Function GetInt16(ByVal i As Integer) As Short Implements IDataRecord.GetInt16
                Return reader.GetInt16(i)
            End Function

            Public Function GetInt32(ByVal i As Integer) As Integer Implements IDataRecord.GetInt32
                Return reader.GetInt32(i)
            End Function

            Public Function GetInt64(ByVal i As Integer) As Long Implements IDataRecord.GetInt64
                Return reader.GetInt64(i)
            End Function

            Public Function GetName(ByVal i As Integer) As String Implements IDataRecord.GetName
                Return reader.GetName(i)
            End Function

            Public Function GetOrdinal(ByVal name As String) As Integer Implements IDataRecord.GetOrdinal
                Return reader.GetOrdinal(name)
            End Function

            Public Function GetString(ByVal i As Integer) As String Implements IDataRecord.GetString
                Return reader.GetString(i)
            End Function

            Public Function GetValue(ByVal i As Integer) As Object Implements IDataRecord.GetValue
                Return reader.GetValue(i)
            End Function

            Public Function GetValues(ByVal values As Object()) As Integer Implements IDataRecord.GetValues
                Return reader.GetValues(values)
            End Function

            Public Function IsDBNull(ByVal i As Integer) As Boolean Implements IDataRecord.IsDBNull
                Return reader.IsDBNull(i)
            End Function

            Default Public ReadOnly Property Item(ByVal i As Integer) As Object Implements IDataRecord.Item
                Get
                    Return reader(i)
                End Get
            End Property

            Default Public ReadOnly Property Item(ByVal name As String) As Object Implements IDataRecord.Item
                Get
                    Return reader(name)
                End Get
            End Property

#Region "IDisposable Support"

            ''' <summary>
            ''' Standard dispose pattern: the Dispose(Boolean) overload does the work, and then
            ''' finalization is suppressed for this object.
            ''' </summary>
            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

#End Region

        End Class

        ''' <summary>
        ''' Executes raw SQL and returns a reader in either mode. Both modes log the exception text
        ''' and throw a new SystemException that carries only a StringTable message. In non-pooled
        ''' mode with no live connection it logs and returns Nothing instead of throwing.
        ''' </summary>
        Private Function RunQuerySQL(ByVal sql As String) As IDataReader
            If UseConnectionPooling Then
                Dim wrapper As DataReaderWrapper = Nothing
                Try
                    AppLog2.Log.LogMessage(2, StringTable.GetString(1631004851))
                    ' In pooled mode the caller gets a DataReaderWrapper rather than the ODBC
                    ' reader. Create receives the SQL, the freshly opened connection, the current
                    ' sequential-access flag and True.
                    wrapper = New DataReaderWrapper
                    Dim con As OdbcConnection = CreateConnection(ServerName, DatabaseName, UserName, Password)
                    wrapper.Create(sql, con, m_sequentialAccess, True)
                    Return wrapper
                Catch ex As Exception
                    AppLog2.Log.LogMessage(1, StringTable.GetString(1630983777), ex.ToString)
                    Throw New SystemException(StringTable.GetString(1630983692))
                End Try
            Else
                ' The command runs on the shared m_connection, so the returned reader depends on
                ' that connection staying open until the caller has finished reading.
                If CheckConnection(m_connection) Then
                    Dim dataReader As OdbcDataReader = Nothing

                    Try
                        AppLog2.Log.LogMessage(2, StringTable.GetString(1630983752))
                        Dim comm As OdbcCommand = New OdbcCommand(sql, m_connection)
                        If Me.m_sequentialAccess Then
                            dataReader = comm.ExecuteReader(CommandBehavior.SequentialAccess)
                        Else
                            dataReader = comm.ExecuteReader()
                        End If
                    Catch ex As Exception
                        AppLog2.Log.LogMessage(1, StringTable.GetString(1630983777), ex.ToString)
                        Throw New SystemException(StringTable.GetString(1630983692))
                    End Try

                    Return dataReader
                Else
                    AppLog2.Log.LogMessage(1, StringTable.GetString(1630983714))
                    Return Nothing

                End If
            End If
        End Function

#End Region

        ''' <summary>
        ''' Looks up the SQL template for a known non-query, formats args into it and executes it,
        ''' returning the affected row count. It returns -1 when the enum value has no template, or
        ''' when non-pooled mode has no live connection; in both cases the failure is logged and
        ''' nothing is thrown.
        ''' </summary>
        Public Function ExecuteNonQuery(nonQuery As GlobalNonQueryEnum, ParamArray args() As Object) As Integer Implements IDatabase.ExecuteNonQuery
            Dim sSql As String = String.Empty
            Dim rowsAffected As Integer = -1

            ' With an empty args array GetUpperBound(0) is -1, so the loop body never runs. When
            ' it does run, each element is replaced by its string form, so numbers are formatted
            ' as text from here on.
            If (Me.m_replaceSingleQuotes) Then
                For index As Integer = 0 To args.GetUpperBound(0)
                    args(index) = RemoveSingleQuotes(args(index).ToString)
                Next
            End If

            Select Case nonQuery
                Case GlobalNonQueryEnum.RemoveLock01
                    sSql = StringTable.GetString(1631004737)
                Case GlobalNonQueryEnum.RemoveLock02
                    sSql = StringTable.GetString(1631004728)
                Case GlobalNonQueryEnum.AddLock01
                    sSql = StringTable.GetString(1631005057)
                Case GlobalNonQueryEnum.AddLock02
                    sSql = StringTable.GetString(1631004958)
                Case GlobalNonQueryEnum.SetSessionDetails01
                    sSql = StringTable.GetString(1631006443)
                Case GlobalNonQueryEnum.UpdateUserEmail01
                    sSql = StringTable.GetString(1631006376)
            End Select

            ' Any GlobalNonQueryEnum value not listed above leaves sSql empty and ends here with
            ' -1.
            If String.IsNullOrEmpty(sSql) Then
                AppLog2.Log.LogMessage(1, StringTable.GetString(1630984058), nonQuery.ToString)
                Return rowsAffected
            End If

            ' The args array is passed whole to String.Format, so {0} takes args(0), {1} takes
            ' args(1), and so on; for example args (12, 3) put "12" where the template has {0} and
            ' "3" where it has {1}. A template that refers to a higher index than args holds
            ' throws FormatException before any SQL runs.
            sSql = String.Format(sSql, args)

            Dim sw = Stopwatch.StartNew
            If UseConnectionPooling Then
                Try
                    AppLog2.Log.LogMessage(3, StringTable.GetString(1631006319))
                    ' The pooled connection lives only for this one command and is closed before
                    ' the row count is logged.
                    Using con As OdbcConnection = CreateConnection(ServerName, DatabaseName, UserName, Password)
                        Using comm As OdbcCommand = New OdbcCommand(sSql, con)
                            rowsAffected = comm.ExecuteNonQuery()
                        End Using
                        con.Close()
                    End Using
                Catch ex As Exception
                    AppLog2.Log.LogMessage(1, StringTable.GetString(1630983939), ex.ToString)
                    Throw New SystemException(StringTable.GetString(1630983978))
                End Try
            Else
                If CheckConnection(m_connection) Then
                    Try
                        Using comm As OdbcCommand = New OdbcCommand(sSql, m_connection)
                            rowsAffected = comm.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception
                        AppLog2.Log.LogMessage(1, StringTable.GetString(1630983939), ex.ToString)
                        Throw New SystemException(StringTable.GetString(1630983978))
                    End Try
                Else
                    ' No exception here: rowsAffected stays -1, and the timing line below still
                    ' logs.
                    AppLog2.Log.LogMessage(1, StringTable.GetString(1630983412))
                End If
            End If

            ' The elapsed time covers connecting (when pooling) and executing, but not the
            ' template lookup or argument rewriting above.
            AppLog2.Log.LogMessage(2, String.Format(StringTable.GetString(1630983302), sw.ElapsedMilliseconds.ToString, rowsAffected))
            Return rowsAffected
        End Function

        ''' <summary>
        ''' Replaces every occurrence of one StringTable string with another in the argument's text.
        ''' Callers always pass ToString of the argument, so a Nothing argument fails in the
        ''' caller's loop before reaching here.
        ''' </summary>
        Private Function RemoveSingleQuotes(s As String) As String
            Return s.Replace(StringTable.GetString(1630953522), StringTable.GetString(1630983261))
        End Function

        ''' <summary>
        ''' Runs caller-supplied SQL without the argument rewriting that the enum overloads apply.
        ''' </summary>
        Public Function RunQuery(sSQL As String) As IDataReader Implements IDatabase.RunQuery
            Return RunQuerySQL(sSQL)
        End Function

        ''' <summary>
        ''' Maps a GlobalQueryEnum value to its StringTable SQL template, formats args into it the
        ''' same way ExecuteNonQuery does, and runs it through RunQuerySQL. An unknown enum value is
        ''' logged and returns Nothing instead of a reader.
        ''' </summary>
        Public Function RunQuery(query As GlobalQueryEnum, ParamArray args() As Object) As IDataReader Implements IDatabase.RunQuery
            Dim sSql As String = String.Empty
            Dim reader As IDataReader = Nothing

            ' Same argument rewriting as in ExecuteNonQuery; it changes the caller's array in
            ' place, so the caller sees the rewritten strings afterwards.
            If (Me.m_replaceSingleQuotes) Then
                For index As Integer = 0 To args.GetUpperBound(0)
                    args(index) = RemoveSingleQuotes(args(index).ToString)
                Next
            End If

#Region "Selects"

            Select Case query
                Case GlobalQueryEnum.GetFoldersQuery01
                    sSql = StringTable.GetString(1630999244)
                Case GlobalQueryEnum.GetFoldersQuery02
                    sSql = StringTable.GetString(1630999047)
                Case GlobalQueryEnum.GetFolderQuery01
                    sSql = StringTable.GetString(1630998702)
                Case GlobalQueryEnum.GetFolderQuery02
                    sSql = StringTable.GetString(1630999005)
                Case GlobalQueryEnum.GetChildIdsQuery01
                    sSql = StringTable.GetString(1630983456)
                Case GlobalQueryEnum.GetChildIdsQuery02
                    sSql = StringTable.GetString(1630984863)
                Case GlobalQueryEnum.GetChildIdsQuery03
                    sSql = StringTable.GetString(1630984822)
                Case GlobalQueryEnum.GetDocumentsQuery01
                    sSql = StringTable.GetString(1631000189)
                Case GlobalQueryEnum.GetDocumentsQuery02
                    sSql = StringTable.GetString(1630999772)
                Case GlobalQueryEnum.GetDocumentQuery01
                    sSql = StringTable.GetString(1631001306)
                Case GlobalQueryEnum.GetDocumentQuery02
                    sSql = StringTable.GetString(1631001483)
                Case GlobalQueryEnum.GetPageCount
                    sSql = StringTable.GetString(1630984676)
                Case GlobalQueryEnum.GetPageNrQuery
                    sSql = StringTable.GetString(1630984533)
                Case GlobalQueryEnum.GetPageIdQuery
                    sSql = StringTable.GetString(1630984548)
                Case GlobalQueryEnum.GetPageIdsQuery
                    sSql = StringTable.GetString(1630985977)
                Case GlobalQueryEnum.GetDocumentIdQuery
                    sSql = StringTable.GetString(1631001002)
                Case GlobalQueryEnum.GetPageContentQuery01
                    sSql = StringTable.GetString(1631008239)
                Case GlobalQueryEnum.GetPageContentQuery02
                    sSql = StringTable.GetString(1631008087)
                Case GlobalQueryEnum.GetPageContentQuery03
                    sSql = StringTable.GetString(1631008013)
                Case GlobalQueryEnum.GetPageMetaData
                    sSql = StringTable.GetString(1630986157)
                Case GlobalQueryEnum.GetVirtualPathQuery
                    sSql = StringTable.GetString(1630985351)
                Case GlobalQueryEnum.VirtualPathIdQuery
                    sSql = StringTable.GetString(1630985288)
                Case GlobalQueryEnum.GetImageInfoQuery
                    sSql = StringTable.GetString(1630985253)
                Case GlobalQueryEnum.UsersQuery01
                    sSql = StringTable.GetString(1631009428)
                Case GlobalQueryEnum.UsersQuery02
                    sSql = StringTable.GetString(1631009288)
                Case GlobalQueryEnum.LicenseInformationQuery01
                    sSql = StringTable.GetString(1631009713)
                Case GlobalQueryEnum.LicenseInformationQuery02
                    sSql = StringTable.GetString(1631009607)
                Case GlobalQueryEnum.LicenseInformationQuery03
                    sSql = StringTable.GetString(1631009559)
                Case GlobalQueryEnum.AccessRightsQuery01
                    sSql = StringTable.GetString(1631002270)
                Case GlobalQueryEnum.HasLoginRightsQuery
                    sSql = StringTable.GetString(1631009216)
                Case GlobalQueryEnum.LicenseInformationQuery04
                    sSql = StringTable.GetString(1631009178)
                Case GlobalQueryEnum.LicenseInformationQuery05
                    sSql = StringTable.GetString(1631009191)
                Case GlobalQueryEnum.LicenseInformationQuery06
                    sSql = StringTable.GetString(1631009149)
                Case GlobalQueryEnum.LicenseInformationQuery07
                    sSql = StringTable.GetString(1631009055)
                Case GlobalQueryEnum.LicenseInformationQuery08
                    sSql = StringTable.GetString(1631010524)
                Case GlobalQueryEnum.DocumentQuery01
                    sSql = StringTable.GetString(1630985573)
                Case GlobalQueryEnum.ItemTypeQuery
                    sSql = StringTable.GetString(1630985520)
                Case GlobalQueryEnum.ThumbsQuery01
                    sSql = StringTable.GetString(1631010434)
                Case GlobalQueryEnum.ThumbsQuery02
                    sSql = StringTable.GetString(1631010380)
                Case GlobalQueryEnum.LayoutQuery01
                    sSql = StringTable.GetString(1631010312)
                Case GlobalQueryEnum.WebSessionQuery01
                    sSql = StringTable.GetString(1631010753)
                Case GlobalQueryEnum.GetUsersQuery01
                    sSql = StringTable.GetString(1631010719)
                Case GlobalQueryEnum.GetUserGroups01
                    sSql = StringTable.GetString(1631010734)
                Case GlobalQueryEnum.GetUserGroups02
                    sSql = StringTable.GetString(1631003324)
                Case GlobalQueryEnum.GetUserGroups03
                    sSql = StringTable.GetString(1631010664)
                Case GlobalQueryEnum.GetInfoDocumentCount
                    sSql = StringTable.GetString(1631003240)
                Case GlobalQueryEnum.GetInfoFolderCount
                    sSql = StringTable.GetString(1631003636)
                Case GlobalQueryEnum.GetInfoPageCount
                    sSql = StringTable.GetString(1631003571)
            End Select

            ' When the query is not known, nothing is run and reader stays Nothing.
            If String.IsNullOrEmpty(sSql) Then
                AppLog2.Log.LogMessage(1, StringTable.GetString(1631003499), query.ToString)
            Else
                Dim sw = Stopwatch.StartNew
                reader = RunQuerySQL(String.Format(sSql, args))
                ' The logged time only runs until the reader is returned; the time spent by the
                ' caller reading rows is not included.
                AppLog2.Log.LogMessage(2, String.Format(StringTable.GetString(1631003440), sw.ElapsedMilliseconds.ToString))
            End If

            Return reader

#End Region

        End Function

        ''' <summary>
        ''' Turns on sequential access just for this one query. The Finally block puts the flag back
        ''' to False even if RunQuery throws, so later queries use the default reader behaviour.
        ''' </summary>
        Public Function RunQuerySequentialAccess(query As GlobalQueryEnum, ParamArray args() As Object) As IDataReader Implements IDatabase.RunQuerySequentialAccess
            Me.m_sequentialAccess = True
            Try
                Return Me.RunQuery(query, args)
            Finally
                Me.m_sequentialAccess = False
            End Try
        End Function

        ''' <summary>
        ''' Each call returns a new SearchInstance built for the given archive; this class keeps no
        ''' reference to it.
        ''' </summary>
        Public Function RequestSearchInstance(archive As Archive) As Object Implements IDatabase.RequestSearchInstance
            Return New SearchInstance(archive)
        End Function

        ''' <summary>
        ''' Reads Connected, so in pooled mode calling ToString opens and closes a probe connection.
        ''' The database and server names are only formatted in when that check succeeds.
        ''' </summary>
        Public Overrides Function ToString() As String
            If Connected Then
                Return String.Format(StringTable.GetString(1631002532), DatabaseName, ServerName)
            End If
            Return StringTable.GetString(1631002492)
        End Function

#End Region

    End Class

End Namespace
