Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports TelvoTra.Data

Namespace TelvoTra
Public Class AccessData
    Implements IDatabase


#Region "Nested class for wrapping DataReader (IDataReader)"

    Partial Private NotInheritable Class DataReaderAdapter
        Implements IDataReader

        Private _innerReader As OleDb.OleDbDataReader
        Private ownConnection As OleDbConnection

        Private _ownsConnection As Boolean
        Private disposedValue As Boolean

#Region "Internals"
        Public Sub Close() Implements System.Data.IDataReader.Close
            If Me._innerReader Is Nothing Then
                Log.LogMessage(1, "AccessData - Called Close(), but innerReader is nothing.")
                Exit Sub
            End If
            Me._innerReader.Close()
        End Sub

        Public ReadOnly Property Depth() As Integer Implements System.Data.IDataReader.Depth
            Get
                Return Me._innerReader.Depth
            End Get
        End Property
        Public Function GetSchemaTable() As System.Data.DataTable Implements System.Data.IDataReader.GetSchemaTable
            Return Me._innerReader.GetSchemaTable()
        End Function
        Public ReadOnly Property IsClosed() As Boolean Implements System.Data.IDataReader.IsClosed
            Get
                Return Me._innerReader.IsClosed
            End Get
        End Property

        Public Function NextResult() As Boolean Implements System.Data.IDataReader.NextResult
            Return Me._innerReader.NextResult
        End Function

        Public Function Read() As Boolean Implements System.Data.IDataReader.Read
            If Me._innerReader Is Nothing Then
                Log.LogMessage(1, "AccessData - Called Read() on a DataReader, but _innerReader is nothing.")
                Return False
            End If
            Return Me._innerReader.Read()
        End Function
        Public ReadOnly Property RecordsAffected() As Integer Implements System.Data.IDataReader.RecordsAffected
            Get
                Return Me._innerReader.RecordsAffected
            End Get
        End Property

        Public ReadOnly Property FieldCount() As Integer Implements System.Data.IDataRecord.FieldCount
            Get
                Return Me._innerReader.FieldCount
            End Get
        End Property

        Public Function GetBoolean(ByVal iOrdinal As Integer) As Boolean Implements System.Data.IDataRecord.GetBoolean
            Return Me._innerReader.GetBoolean(iOrdinal)
        End Function

        Public Function GetByte(ByVal iOrdinal As Integer) As Byte Implements System.Data.IDataRecord.GetByte
            Return Me._innerReader.GetByte(iOrdinal)
        End Function

        Public Function GetBytes(ByVal iOrdinal As Integer, ByVal lFieldOffset As Long, ByVal byBuffer() As Byte, ByVal iBufferOffset As Integer, ByVal iLength As Integer) As Long Implements System.Data.IDataRecord.GetBytes
            Return Me._innerReader.GetBytes(iOrdinal, lFieldOffset, byBuffer, iBufferOffset, iLength)
        End Function

        Public Function GetChar(ByVal iOrdinal As Integer) As Char Implements System.Data.IDataRecord.GetChar
            Dim chars(0) As Char
            Me._innerReader.GetChars(iOrdinal, 0, chars, 0, 1)
            Return chars(0)
        End Function

        Public Function GetChars(ByVal iOrdinal As Integer, ByVal lFieldOffset As Long, ByVal charBuffer() As Char, ByVal iBufferOffset As Integer, ByVal iLength As Integer) As Long Implements System.Data.IDataRecord.GetChars
            Return Me._innerReader.GetChars(iOrdinal, lFieldOffset, charBuffer, iBufferOffset, iLength)
        End Function

        Public Function GetData(ByVal i As Integer) As System.Data.IDataReader Implements System.Data.IDataRecord.GetData
            Return DirectCast(Me._innerReader, IDataRecord).GetData(i)
        End Function

        Public Function GetDataTypeName(ByVal iOrdinal As Integer) As String Implements System.Data.IDataRecord.GetDataTypeName
            Return Me._innerReader.GetDataTypeName(iOrdinal)
        End Function

        Public Function GetDateTime(ByVal iOrdinal As Integer) As Date Implements System.Data.IDataRecord.GetDateTime
            Return Me._innerReader.GetDateTime(iOrdinal)
        End Function

        Public Function GetDecimal(ByVal iOrdinal As Integer) As Decimal Implements System.Data.IDataRecord.GetDecimal
            Return Me._innerReader.GetDecimal(iOrdinal)
        End Function

        Public Function GetDouble(ByVal iOrdinal As Integer) As Double Implements System.Data.IDataRecord.GetDouble
            Return Me._innerReader.GetDouble(iOrdinal)
        End Function

        Public Function GetFieldType(ByVal iOrdinal As Integer) As System.Type Implements System.Data.IDataRecord.GetFieldType
            Return Me._innerReader.GetFieldType(iOrdinal)
        End Function

        Public Function GetFloat(ByVal iOrdinal As Integer) As Single Implements System.Data.IDataRecord.GetFloat
            Return Me._innerReader.GetFloat(iOrdinal)
        End Function

        Public Function GetGuid(ByVal iOrdinal As Integer) As System.Guid Implements System.Data.IDataRecord.GetGuid
            Return Me._innerReader.GetGuid(iOrdinal)
        End Function

        Public Function GetInt16(ByVal iOrdinal As Integer) As Short Implements System.Data.IDataRecord.GetInt16
            Return Me._innerReader.GetInt16(iOrdinal)
        End Function

        Public Function GetInt32(ByVal iOrdinal As Integer) As Integer Implements System.Data.IDataRecord.GetInt32
            Return Me._innerReader.GetInt32(iOrdinal)
        End Function

        Public Function GetInt64(ByVal iOrdinal As Integer) As Long Implements System.Data.IDataRecord.GetInt64
            Return Me._innerReader.GetInt64(iOrdinal)
        End Function

        Public Function GetName(ByVal iOrdinal As Integer) As String Implements System.Data.IDataRecord.GetName
            Return Me._innerReader.GetName(iOrdinal)
        End Function

        Public Function GetOrdinal(ByVal sName As String) As Integer Implements System.Data.IDataRecord.GetOrdinal
            Return Me._innerReader.GetOrdinal(sName)
        End Function

        Public Function GetString(ByVal iOrdinal As Integer) As String Implements System.Data.IDataRecord.GetString
            Return Me._innerReader.GetString(iOrdinal)
        End Function

        Public Function GetValue(ByVal iOrdinal As Integer) As Object Implements System.Data.IDataRecord.GetValue
            Return Me._innerReader.GetValue(iOrdinal)
        End Function

        Public Function GetValues(ByVal values() As Object) As Integer Implements System.Data.IDataRecord.GetValues
            Return Me._innerReader.GetValues(values)
        End Function

        Public Function IsDBNull(ByVal iOrdinal As Integer) As Boolean Implements System.Data.IDataRecord.IsDBNull
            Return Me._innerReader.IsDBNull(iOrdinal)
        End Function

        Public ReadOnly Property Item(ByVal iOrdinal As Integer) As Object Implements System.Data.IDataRecord.Item
            Get
                Return Me._innerReader.Item(iOrdinal)
            End Get
        End Property

        Public ReadOnly Property Item(ByVal sName As String) As Object Implements System.Data.IDataRecord.Item
            Get
                Return Me._innerReader.Item(sName)
            End Get
        End Property

#End Region

#Region "IDisposable"
        Public Sub Dispose() Implements System.IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class
#End Region

#Region "Instance variables"
        Private Shared ReadOnly Log As TelvoTra.Utils.Log = AppLog2.Log
        Private _useOwnConnection As Boolean
        Private _connection As OleDbConnection
        Private _port As Integer
        Private _server As String
        Private _database As String
        Private _userName As String
        Private _password As String
        Private _sequential As Boolean
        Private makeSingleLine As Boolean = False
        Private _lastSystemError As String = String.Empty

#End Region

#Region "Properties"

        Public Property DatabaseName() As String Implements IDatabase.DatabaseName
            Get
                Return Me._database
            End Get
            Set(ByVal Value As String)
                Me._database = Value
            End Set
        End Property
        Public Property Password() As String Implements IDatabase.Password
            Get
                Return Me._password
            End Get
            Set(ByVal Value As String)
                Me._password = Value
            End Set
        End Property
        Public Property Port() As Integer Implements IDatabase.Port
            Get
                Return 0
            End Get
            Set(ByVal Value As Integer)
                'do nothing
            End Set
        End Property
        Public Property ServerName() As String Implements IDatabase.ServerName
            Get
                Return String.Empty
            End Get
            Set(ByVal Value As String)
                'do nothing
            End Set
        End Property

        Public Function TableExists(ByVal sTableName As String) As Boolean Implements IDatabase.TableExists
            Return False
        End Function

        Public Property UserName() As String Implements IDatabase.UserName
            Get
                Return My.Resources.sAdmin
            End Get
            Set(ByVal Value As String)
                'do nothing
            End Set
        End Property

        ''' <summary>
        ''' provides a connection to the internal OleDbconnection or an own one
        ''' </summary>
        ''' <value></value>
        ''' <returns>a connection object</returns>
        ''' <remarks>the connection IF that one is used in a multithreaded operation, one should supply its own connection</remarks>
        Public ReadOnly Property Connection() As IDbConnection Implements IDatabase.Connection
            Get
                If _useOwnConnection Then
                    Log.LogMessage(1, "AccessData - Called GetConnection() on own connection - throwing exception")
                    'return an own connection
                    Return getConnection(Me._database, Me._password)
                Else
                    Return Me._connection
                End If
            End Get
        End Property

        Public ReadOnly Property Connected() As Boolean Implements IDatabase.Connected
            Get
                Return IsConnected(Me._connection)
            End Get
        End Property

        Public Property UseConnectionPooling() As Boolean Implements IDatabase.UseConnectionPooling
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)
                Throw New NotSupportedException("Connection pooling is not supported for ACCESS databases.  Modify the cars.ini config file to change.")
            End Set
        End Property

        ''' <summary>
        ''' Returns the error message of the last system (file access) error.
        ''' </summary>
        Public ReadOnly Property LastSystemError() As String Implements IDatabase.LastSystemError
            Get
                Return _lastSystemError
            End Get
        End Property

#End Region

#Region "Static Methods"

        ''' <summary>
        ''' creates the connection strin gfor a database
        ''' </summary>
        ''' <param name="dbName"></param>
        ''' <param name="dbPassword"></param>
        ''' <returns></returns>
        Private Shared Function getConnectionString(ByVal dbName As String, ByVal dbPassword As String) As String
            Dim conString As String
            If String.IsNullOrEmpty(dbPassword) Then
                conString = String.Format( _
                  "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Persist Security Info=false", _
                  dbName)
            Else
                conString = String.Format( _
                  "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Persist Security Info=false;Jet OLEDB:Database Password={1}", _
                  dbName, dbPassword)
            End If
            Return conString
        End Function

        ''' <summary>
        ''' creates the connection strin gfor a database
        ''' </summary>
        ''' <param name="dbName"></param>
        ''' <returns></returns>
        Private Shared Function getConnectionString(ByVal dbName As String) As String
            Return getConnectionString(dbName, String.Empty)
        End Function

        Private Shared Function getConnection(ByVal dbName As String, ByVal dbPassword As String) As OleDbConnection
            ' Jet runs on Windows only; elsewhere (Mono) a failed OleDbConnection aborts the process from its finalizer
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Throw New PlatformNotSupportedException("Microsoft.Jet.OLEDB.4.0 needs Windows")
            Dim openCon As OleDbConnection = New OleDbConnection(getConnectionString(dbName, dbPassword))
            openCon.Open()
            Return openCon
        End Function

        ''' <summary>
        ''' closes the connection if this one is open
        ''' </summary>
        ''' <param name="con"></param>
        Private Shared Sub CloseConnection(ByRef con As OleDbConnection)
            Try
                If con IsNot Nothing Then
                    Log.LogMessage(3, "AccessData - Disconnecting connection (state = {0})", con.State)
                    If IsConnected(con) Then
                        con.Close()
                    End If
                Else
                    Log.LogMessage(3, "AccessData - Connection is nothing, nothing to disconnect.")
                End If
            Catch e As Exception
                Log.LogMessage(1, "AccessData - Exception in disConnect(): {0}", e)
            End Try
        End Sub

        ''' <summary>
        ''' checks if connection is open
        ''' </summary>
        ''' <param name="con">the connection object</param>
        ''' <returns>true if connected</returns>
        Private Shared Function IsConnected(ByVal con As OleDbConnection) As Boolean
            If con Is Nothing OrElse _
               ((con.State = ConnectionState.Closed) Or _
                (con.State = ConnectionState.Broken)) Then
                Return False
            Else
                Return True
            End If
        End Function


#End Region

#Region "Object methods"


        ''' <summary>
        ''' Opens the specified database connection
        ''' </summary>
        ''' <param name="con">an indirect providing of a connection as
        ''' we want the object to be "reusable" even after it has been disposed </param>
        Private Function OpenConnection(ByRef con As OleDbConnection) As ConnectResultEnum
            Dim hr As ConnectResultEnum = ConnectResultEnum.SystemError
            ' disconnect existing connections to free resources
            CloseConnection(con)

            ' first get the name; an empty password opens a database that has none
            If String.IsNullOrEmpty(Me._database) Then
                hr = ConnectResultEnum.MissingParameter
                Return hr
            End If

            Try
                ' try to open the connection
                con = getConnection(Me._database, Me._password)
                If IsConnected(con) Then
                    ' check the connection state to see if we were able to connect
                    hr = ConnectResultEnum.Connected
                End If
            Catch ex As Exception
                _lastSystemError = ex.ToString
                Log.LogMessage(1, "Error connectiong to access archive '{0}': {1}", _
                               Me._database, _lastSystemError)
            End Try
            Return hr
        End Function


        ''' <summary>
        ''' This method tries to create a connection to a database
        ''' </summary>
        ''' <returns>a result of the connection operation</returns>
        Public Function Connect() As ConnectResultEnum Implements IDatabase.Connect
            ' first try to close connection
            Disconnect()
            Return Me.OpenConnection(Me._connection)
        End Function

        ''' <summary>this method is used to test connection settings</summary>
        ''' <returns>a result of the connection operation</returns>
        Public Function TestConnection() As ConnectResultEnum Implements IDatabase.TestConnection
            Dim tempCon As OleDbConnection = Nothing
            Dim result As ConnectResultEnum = Me.OpenConnection(tempCon)
            ' cleanup connection
            CloseConnection(tempCon)
            Return result
        End Function

        ''' <summary>
        ''' Close the database connection if it is open
        ''' </summary>
        Public Sub Disconnect() Implements IDatabase.Disconnect
            CloseConnection(Me._connection)
        End Sub

        ''' <summary>executes a select and returns a data reader</summary>
        ''' <param name="sSQL">the select statement</param>
        ''' <returns>a DataReader object</returns>
        Private Function execute_strg_query(ByVal sSQL As String, ByVal ParamArray args() As Object) As IDataReader
            If Me.Connected = True Then
                Dim dr As OleDbDataReader = Nothing
                Try
                    Log.LogMessage(2, "AccessData - Starting query.")
                    Dim command As OleDbCommand

                    command = New OleDbCommand(sSQL, Me._connection)
                    AddParameters(command, args)
                    If Me._sequential = True Then
                        dr = command.ExecuteReader(CommandBehavior.SequentialAccess)
                    Else
                        dr = command.ExecuteReader()
                    End If
                Catch e As Exception
                    Log.LogMessage(1, "Error executing following sql string: {0}", e.ToString)
                    Throw New SystemException("sql string could not be executed")
                End Try
                Return dr
            Else
                Log.LogMessage(1, "AccessData - Not connected - ignoring execute_strg_query()")
                Return Nothing
            End If

        End Function

        ''' <summary>
        ''' This method executes the sql string (inserts, updates or deletes). Depending on the enum parameter
        ''' </summary>
        ''' <param name="nonQuery">the enum parameter that is used to get the sql string.</param>
        ''' <param name="args">parameters for the sql string</param>
        ''' <returns>number of affected rows</returns>
        Public Function ExecuteNonQuery(ByVal nonQuery As GlobalNonQueryEnum, ByVal ParamArray args() As Object) As Integer Implements IDatabase.ExecuteNonQuery

            Dim sSqlString As String = String.Empty
            Dim rowsaffected As Integer = -1

            'kickout all crazy utf8 sequences or other disturbing characters
            If Me.makeSingleLine = True Then
                For i As Integer = 0 To args.GetUpperBound(0) Step 1
                    args(i) = makeString(args(i).ToString)
                Next i
            End If

            Select Case nonQuery
                Case GlobalNonQueryEnum.RemoveLock01
                    '$especial affects oracle, access handles it the same as sql server 

                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalNonQueryEnum.RemoveLock02
                    '$especial affects oracle, access handles it the same as sql server 

                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalNonQueryEnum.AddLock01
                    '$especial affects oracle, access handles it the same as sql server 

                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalNonQueryEnum.AddLock02
                    '$especial affects oracle, access handles it the same as sql server 

                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalNonQueryEnum.SetSessionDetails01, GlobalNonQueryEnum.UpdateUserEmail01
                    'set the last login, login count, session, useruid of the user
                    'affects console and web user settings
                    'args(0) needs to be a user guid or usernumber
                    '$especial affects oracle, access handles it the same as sql server
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalNonQueryEnum.UpdateWidthHeight
                    'if the fileinfo in the scaninfo table has not the correct width and height information, one can use this qerry to correct it
                    sSqlString = My.Resources.UpdateWidthHeightIntoPagesTable
                    args = New Object() {args(1), args(2), args(0)} ' the ? bind by position: width, height, id

            End Select
            If String.IsNullOrEmpty(sSqlString) Then
                Log.LogMessage(1, "AccessData - sSQL String is null, cannot execute nonquery '{0}'", nonQuery.ToString())
                Return rowsaffected
            End If

            Dim watch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

            If Me.Connected = True Then
                Try
                    Using mySQLCommand As OleDbCommand = New OleDbCommand(sSqlString, Me._connection)
                        AddParameters(mySQLCommand, args)
                        rowsaffected = mySQLCommand.ExecuteNonQuery()
                    End Using

                Catch e As Exception
                    Log.LogMessage(1, "AccessData - Error executing following SQL string:{0}", e.ToString)
                    'throw exception so the application can react
                    Throw New SystemException("AccessData - SQL String could not be executed")
                End Try
            Else
                Log.LogMessage(1, "AccessData - Connection is not open, ignoring ExecuteNonQuery")
            End If

            Log.LogMessage(2, String.Format("AccessData - Non Query successfully executed in {0}ms.  Affected rows: {1}", watch.ElapsedMilliseconds.ToString(), rowsaffected))

            Return rowsaffected

        End Function

        Private Function makeString(ByVal s As String) As String
            Return s.Replace("'", "''")
        End Function

        ''' <summary>
        ''' This method runs a sql query. This string can be passed
        ''' </summary>
        ''' <param name="sSQL">the select statement</param>
        ''' <returns>a DataReader object</returns>
        Public Function RunQuery(ByVal sSQL As String) As IDataReader Implements Data.IDatabase.RunQuery
            Return execute_strg_query(sSQL)
        End Function

        ''' <summary>
        ''' This method is used to run a spezific sql statement. Depending on the enum parameter the inner statement is chosen and run.
        ''' </summary>
        ''' <param name="query">The enum parameter that is used to get the sql string</param>
        ''' <param name="args">Parameter for the sql string</param>
        ''' <returns>Data reader where the result is stored</returns>
        Public Function RunQuery(ByVal query As GlobalQueryEnum, ByVal ParamArray args() As Object) As IDataReader Implements Data.IDatabase.RunQuery
            Dim sSqlString As String = String.Empty
            Dim dr As IDataReader = Nothing

            If Me.makeSingleLine = True Then
                For i As Integer = 0 To args.GetUpperBound(0) Step 1
                    args(i) = makeString(args(i).ToString)
                Next i
            End If

            'select the sql string depending on the enum parameter
            Select Case query
                Case GlobalQueryEnum.GetFoldersQuery01
                    sSqlString = My.Resources.sGetFolders
                Case GlobalQueryEnum.GetFoldersQuery02
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.GetFolderQuery01
                    sSqlString = My.Resources.sGetFolder
                Case GlobalQueryEnum.GetFolderQuery02
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.GetChildIdsQuery01
                    sSqlString = My.Resources.GetChildIdsQuery01
                Case GlobalQueryEnum.GetChildIdsQuery02
                    sSqlString = My.Resources.GetChildIdsQuery02
                Case GlobalQueryEnum.GetChildIdsQuery03
                    sSqlString = My.Resources.GetChildIdsQuery03

                Case GlobalQueryEnum.GetDocumentsQuery01
                    sSqlString = My.Resources.GetDocumentsQuery01
                Case GlobalQueryEnum.GetDocumentsQuery02
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.GetDocumentQuery01
                    sSqlString = My.Resources.sGetDocument01
                Case GlobalQueryEnum.GetDocumentQuery02
                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalQueryEnum.GetPageCount
                    sSqlString = My.Resources.GetPageCount
                Case GlobalQueryEnum.GetPageNrQuery
                    sSqlString = My.Resources.GetPageNrQuery
                Case GlobalQueryEnum.GetPageIdQuery
                    sSqlString = My.Resources.GetPageIdQuery
                Case GlobalQueryEnum.GetPageIdsQuery
                    sSqlString = My.Resources.GetPageIdsQuery
                Case GlobalQueryEnum.GetDocumentIdQuery
                    sSqlString = My.Resources.GetDocumentIdQuery
                Case GlobalQueryEnum.GetPageContentQuery01
                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalQueryEnum.GetPageContentQuery02
                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalQueryEnum.GetPageContentQuery03
                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalQueryEnum.GetPageMetaData
                    sSqlString = My.Resources.GetPageMetaDataQuery

                Case GlobalQueryEnum.GetVirtualPathQuery
                    sSqlString = My.Resources.GetVirtualPathsQuery

                Case GlobalQueryEnum.VirtualPathIdQuery
                    sSqlString = My.Resources.VirtualPathIdQuery

                Case GlobalQueryEnum.GetImageInfoQuery
                    sSqlString = My.Resources.GetImageInfoQuery

                Case GlobalQueryEnum.UsersQuery01
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.UsersQuery02
                    Throw New NotImplementedException(My.Resources.sNotImplemented)


                Case GlobalQueryEnum.LicenseInformationQuery01
                    'gets the grand total information
                    'that information is stored in the document section, but riginary only placed witzh the operators 
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects web and java
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.LicenseInformationQuery02
                    'gets the grand total information
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalQueryEnum.LicenseInformationQuery03
                    'gets the grand total information
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects java web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)


                Case GlobalQueryEnum.AccessRightsQuery01
                    'returns the access, delete, write  flags of the current user for the archive, files contained und its parent folder
                    '$especial together with the oracle database only this archive system works with certificates against other systems
                    'affects java and web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.HasLoginRightsQuery
                    'access right of a user by user numbers
                    '$especial Affects only oracle, data are stored in user tables. in access ans sql server stuff stored in user uid field
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.LicenseInformationQuery04
                    'gets the grand total information
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects java web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.LicenseInformationQuery05
                    'gets the grand total information
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects java web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.LicenseInformationQuery06
                    'gets the grand total information
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects java web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.LicenseInformationQuery07
                    'gets the grand total information
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects java web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalQueryEnum.LicenseInformationQuery08
                    'gets the grand total information
                    '$gettotal grand total
                    '$especial this query runs in the document section in a system archive context
                    'affects java web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.DocumentQuery01
                    'get the information what kind of folder is the parent (group folders, link table for stored procedure)
                    '$group folders kind of stuff, links between documents and groups
                    sSqlString = My.Resources.sGetLinkedFolder


                Case GlobalQueryEnum.ItemTypeQuery
                    'get infomrations of an item
                    '$Javaadministration2
                    '$deleteitem
                    '$folderinfo
                    '$details
                    sSqlString = My.Resources.sGetItemType

                Case GlobalQueryEnum.ThumbsQuery01
                    'delete thumbs d....
                    'or delete thumb file
                    'or link
                    'or link file
                    '$especial no conversion for generic sql because of the size of the queries

                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.ThumbsQuery02
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.LayoutQuery01
                    'deleting pages with uncovert sessions to save space

                    '$especial Only used by oracle, since sql server and access are not using long raw types, so those channels are uneccessary
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.WebSessionQuery01

                    '$especial sql serversession store procedure manages the useruid
                    Throw New NotImplementedException(My.Resources.sNotImplemented)
                Case GlobalQueryEnum.GetUsersQuery01
                    '$especial uses the user table containing the sessions
                    'affects web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.GetUserGroups01
                    '$especial uses the user table containing the sessions
                    'affects web
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.GetUserGroups02
                    '$especial Access has different column names and sql server basespices or delimited beginning with follows $[
                    sSqlString = My.Resources.UserGroups02
                Case GlobalQueryEnum.GetUserGroups03
                    '$especial different column names on software side
                    Throw New NotImplementedException(My.Resources.sNotImplemented)

                Case GlobalQueryEnum.GetInfoDocumentCount
                    sSqlString = My.Resources.InfoDocumentCount
                Case GlobalQueryEnum.GetInfoFolderCount
                    sSqlString = My.Resources.InfoFolderCount

                Case GlobalQueryEnum.GetInfoPageCount
                    sSqlString = My.Resources.InfoPageCount

            End Select
            If String.IsNullOrEmpty(sSqlString) Then
                Log.LogMessage(1, "AccessData - sSQL String is null, cannot execute query '{0}'", query.ToString())
                Return dr
            End If

            Dim watch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()
            dr = Me.execute_strg_query(sSqlString, args)
            Log.LogMessage(2, String.Format("AccessData - Query successfully executed in {0}ms.", watch.ElapsedMilliseconds.ToString()))

            Return dr

        End Function

        Public Function RunQuerySequentialAccess(ByVal query As GlobalQueryEnum, ByVal ParamArray args As Object()) As IDataReader Implements IDatabase.RunQuerySequentialAccess
            Me._sequential = True
            Try
                Return Me.RunQuery(query, args)
            Finally
                Me._sequential = False
            End Try
        End Function

        ''' <summary>
        ''' Returns the search instance object used for searching
        ''' </summary>
        ''' <param name="archive"></param>
        ''' <returns></returns>
        Public Function RequestSearchInstance(ByVal archive As Archive) As Object Implements IDatabase.RequestSearchInstance
            Throw New NotImplementedException(My.Resources.sNotImplemented)
        End Function

#End Region

        Public Overrides Function ToString() As String
            If Me.Connected Then
                Return String.Format("MS Access Database {0}", Me._database)
            Else
                Return "Not Connected to archive"
            End If
        End Function

End Class
End Namespace
