' Implements the ACDatabase operations over an ODBC connection that opens lazily from the stored
' connection string. Each overridden operation first calls Connect. Connect opens a new connection
' when none exists or the last one is closed, and on opening reads the server's product name to
' set nDBType. With an empty connection string, Connect returns False and the operations return 0,
' Nothing, an empty name or dbtUNKOWN instead of running. Close only closes the connection, so the
' next operation reopens it.
Imports System.Data.Odbc
Imports System.Data.Common

Imports DBCONNECTION = System.Data.Odbc.OdbcConnection
Imports DBCOMMAND = System.Data.Odbc.OdbcCommand

Imports System.Data
Imports Microsoft.Win32
Public Class CODBCDatabase
    Inherits ACDatabase

    Public Const SCANSORT_VERSION As String = "10"

    ' Registry Keys for Connection strings
    Public Const REG_KEYBASE_EXP_HKLM As String = "SOFTWARE\TelvoTra\Scan and Sort it Expert"
    Public Const REG_KEYBASE_EXP_HKCU As String = "SOFTWARE\TelvoTra\Scan and Sort it Expert"
    Public Const REG_KEYBASE_SAR_HKCU As String = "SOFTWARE\TelvoTra\Shadow Archive"

    ''' <summary>
    ''' Appended as is to the connection string read from the registry in GetConnectStringSenS.
    ''' </summary>
    Private Const CONN_CREDENTIALS As String = "UID=YOUR_DB_USER;PWD=YOUR_DB_PASSWORD;"


#Region "Properties"

    Private m_OdbcConnection As DBCONNECTION

    ''' <summary>
    ''' Reading this property opens the connection when needed. It returns Nothing if no connection
    ''' has ever been opened.
    ''' </summary>
    Public Overrides ReadOnly Property GetDBConnection() As IDbConnection
        Get
            Connect()

            Return m_OdbcConnection
        End Get
    End Property

#End Region

#Region "Method"
    Public Overrides Function GetDBType() As enuDBType

        ' dbtUNKOWN is stored into nDBType, not just returned, when no connection can be opened.
        If (Not Connect()) Then
            nDBType = enuDBType.dbtUNKOWN
        End If
        Return nDBType
    End Function
    Public Overrides Function GetDatabaseName() As String
        Dim sName As String = ""
        If Connect() Then
            sName = m_OdbcConnection.Database
        End If

        Return sName
    End Function

    Private Sub Disconnect()
        If m_OdbcConnection IsNot Nothing Then
            If m_OdbcConnection.State <> ConnectionState.Closed Then
                m_OdbcConnection.Close()
            End If
        End If
    End Sub

    Private Function Connect() As Boolean
        Dim bResult As Boolean = False
        ' A connection in any state other than Closed is reused as it is. Errors the driver raises
        ' while opening are not caught here.
        If (m_OdbcConnection Is Nothing) OrElse (m_OdbcConnection.State = ConnectionState.Closed) Then
            If (m_sConnectionString.Trim().Length <> 0) Then
                m_OdbcConnection = New DBCONNECTION(m_sConnectionString)
                m_OdbcConnection.Open()
                ' The product name comes from the first row of the DataSourceInformation schema.
                ' Only four exact names are mapped; any other name leaves nDBType unchanged.
                Dim dtDBSchema As DataTable = m_OdbcConnection.GetSchema(DbMetaDataCollectionNames.DataSourceInformation)
                Dim singleRow As DataRow = dtDBSchema.Rows(0)
                Dim sRdbmsName As String = singleRow(DbMetaDataColumnNames.DataSourceProductName).ToString()
                If (sRdbmsName.Equals("MySQL")) Then
                    nDBType = enuDBType.dbtMYSQL
                ElseIf (sRdbmsName.Equals("Microsoft SQL Server")) Then
                    nDBType = enuDBType.dbtSQLSERVER
                ElseIf (sRdbmsName.Equals("SQLite")) Then
                    nDBType = enuDBType.dbtSQLite

                ElseIf (sRdbmsName.Equals("ACCESS")) Then
                    nDBType = enuDBType.dbtACCESS
                End If

                bResult = True
            End If
        Else
            bResult = True
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Returns the affected row count from ExecuteNonQuery, or 0 without running anything when no
    ''' connection opens.
    ''' </summary>
    Public Overrides Function Execute(ByVal sSQL As String) As Integer
        Dim nAffRows As Integer = 0
        If Connect() Then
            Dim Command As DBCOMMAND = New DBCOMMAND(sSQL, m_OdbcConnection)
            nAffRows = Command.ExecuteNonQuery()

        End If

        Return nAffRows

    End Function

#End Region

#Region "Shared"
    Public Shared Function GetConnectStringSenS() As String
        Dim sConnectionString As String = ""
        ' Opens the per-user key made of REG_KEYBASE_EXP_HKCU, a backslash and SCANSORT_VERSION. A
        ' missing key gives an empty string; a missing Connect value gives CONN_CREDENTIALS alone.
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey((REG_KEYBASE_EXP_HKCU + "\" + SCANSORT_VERSION))

        If Key IsNot Nothing Then
            sConnectionString = Key.GetValue("Connect", "").ToString() + CONN_CREDENTIALS
        End If

        Return sConnectionString
    End Function

#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()
        m_sConnectionString = ""

    End Sub

    Public Sub New(ByVal sConnectionString As String)
        m_sConnectionString = sConnectionString
    End Sub

#End Region


    ''' <summary>
    ''' Returns Nothing when no connection opens. Otherwise the reader runs on the shared
    ''' m_OdbcConnection, which Close on this object closes.
    ''' </summary>
    Public Overrides Function GetDataReader(ByVal sSQL As String) As System.Data.IDataReader

        Dim reader As System.Data.IDataReader = Nothing
        If Connect() Then
            Dim Command As DBCOMMAND = New DBCOMMAND(sSQL, m_OdbcConnection)

            reader = Command.ExecuteReader()

        End If

        Return reader
    End Function


    ''' <summary>
    ''' Creates a command bound to the shared connection without running it, or returns Nothing when
    ''' no connection opens.
    ''' </summary>
    Public Overrides Function GetCommand(ByVal sSQL As String) As System.Data.IDbCommand
        Dim Command As DBCOMMAND = Nothing
        If Connect() Then
            Command = New DBCOMMAND(sSQL.ToString, m_OdbcConnection)
        End If


        Return Command

    End Function

    ''' <summary>
    ''' The connection object is kept after closing, so the next Connect sees the Closed state and
    ''' opens a new one.
    ''' </summary>
    Public Overrides Sub Close()
        Disconnect()
    End Sub

End Class
