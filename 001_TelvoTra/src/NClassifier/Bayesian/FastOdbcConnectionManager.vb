' Gives every caller one shared ODBC connection, taken from the constructor or created lazily from
' the stored connection string, and reopens it whenever it is found closed. BeginReadTransaction
' opens a read-committed transaction on that same connection.
Namespace NClassifier.Bayesian

    Public Class FastOdbcConnectionManager
        Implements IDbConnectionManager

        Private _connectionString As String = String.Empty
        Private _sqlConnection As Data.Odbc.OdbcConnection

        Private _useTop As Boolean

        Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal bUseTop As Boolean)
            _connectionString = connection.ConnectionString
            _sqlConnection = connection
            _useTop = bUseTop
        End Sub

        Public Function UseTop() As Boolean
            Return _useTop
        End Function

        Public Function GetConnection() As IDbConnection Implements IDbConnectionManager.GetConnection
            If _sqlConnection Is Nothing Then
                _sqlConnection = New Data.Odbc.OdbcConnection(_connectionString)
                _sqlConnection.Open()
            End If
            If _sqlConnection.State = ConnectionState.Closed Then
                _sqlConnection.Open()
            End If
            Return _sqlConnection
        End Function

        Public Sub ReturnConnection(ByVal connection As IDbConnection) Implements IDbConnectionManager.ReturnConnection
            ' Comparison is by reference: the shared instance stays open for later callers, and
            ' only a different connection passed in is closed.
            If Not (connection Is _sqlConnection) Then
                connection.Close()
            End If
        End Sub

        Friend Function BeginReadTransaction() As IDbTransaction
            Dim conn As IDbConnection = GetConnection()
            Return conn.BeginTransaction(IsolationLevel.ReadCommitted)
        End Function
    End Class

End Namespace
