' Implements the ACDatabase operations over a single SQLite connection that is opened lazily.
' Every member except Close calls Connect first. Connect creates and opens a new connection
' whenever none exists or the current one is closed. A blank connection string makes Connect
' return False, so callers get 0, Nothing or an empty name, and GetDBType reports unknown. Close
' only closes the connection, and the next call reopens it.
Imports System.Data.SQLite

Public Class SQLiteDatabase
    Inherits ACDatabase
    ''' <summary>
    ''' This field is replaced by a new object on each reconnect. Any state other than Closed counts
    ''' as connected.
    ''' </summary>
    Private m_SQLiteConnection As SQLiteConnection

    Public Sub New()
        m_sConnectionString = ""
    End Sub

    Public Sub New(ByVal sConnectionString As String)
        m_sConnectionString = sConnectionString
    End Sub

#Region "RepDBClass.RepSQLiteDatabase"

    Public Overrides ReadOnly Property GetDBConnection() As IDbConnection
        Get
            ' Returns Nothing when the connection string is blank, because Connect then never
            ' creates a connection.
            Connect()
            Return m_SQLiteConnection
        End Get
    End Property

    Private Function Connect() As Boolean
        Connect = False

        If m_SQLiteConnection Is Nothing OrElse m_SQLiteConnection.State = ConnectionState.Closed Then
            If m_sConnectionString.Trim.Length = 0 Then
            Else
                m_SQLiteConnection = New SQLiteConnection(m_sConnectionString)
                m_SQLiteConnection.Open()
                ' The type is recorded only after Open succeeds; a failing Open throws to the
                ' caller.
                nDBType = ACDatabase.enuDBType.dbtSQLite
                Connect = True
            End If
        Else
            Connect = True
        End If
    End Function

    Private Sub Disconnect()
        If m_SQLiteConnection Is Nothing OrElse m_SQLiteConnection.State = ConnectionState.Closed Then
        Else
            m_SQLiteConnection.Close()
        End If
    End Sub

    Public Overrides Function Execute(ByVal sSQL As String) As Integer
        Execute = 0

        If Connect() Then
            Using cmd As New SQLiteCommand(sSQL, m_SQLiteConnection)
                ' Gives the row count reported by ExecuteNonQuery, or the preset 0 when no
                ' connection could be made.
                Execute = cmd.ExecuteNonQuery()
            End Using
        End If
    End Function

    Public Overrides Function GetCommand(ByVal sSql As String) As IDbCommand
        GetCommand = Nothing

        If Connect() Then
            Return New SQLiteCommand(sSql.ToString, m_SQLiteConnection)
        End If
    End Function

    Public Overrides Function GetDatabaseName() As String
        GetDatabaseName = ""

        If Connect() Then
            Return m_SQLiteConnection.Database
        End If
    End Function

    Public Overrides Function GetDataReader(ByVal sSQL As String) As System.Data.IDataReader
        GetDataReader = Nothing

        If Connect() Then
            Dim cmd As New SQLiteCommand(sSQL, m_SQLiteConnection)
            Return cmd.ExecuteReader()
        End If
    End Function

    Public Overrides Function GetDBType() As enuDBType
        If Not Connect() Then
            ' Overwrites any earlier SQLite type, so a blank connection string always reports
            ' unknown.
            nDBType = enuDBType.dbtUNKOWN
        End If

        Return nDBType
    End Function

    Public Overrides Sub Close()
        Disconnect()
    End Sub

#End Region

End Class
