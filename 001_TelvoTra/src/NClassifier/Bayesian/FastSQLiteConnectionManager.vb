Imports System.Data
Imports System.Data.Common
Imports System.Data.SQLite

Namespace NClassifier.Bayesian
''' <summary>
''' Hands the same SQLiteConnection to every caller, so all commands and transactions from one
''' manager share it.
''' </summary>
Public Class FastSQLiteConnectionManager
    Implements IDbConnectionManager
    Private useTopValue As Boolean
    Private sqlLite As SQLiteConnection
    Private connectionString As String

    ''' <summary>
    ''' Instantiate a SQLiteConnectionManager, this time setting not only a connection
    ''' string but a usetop properly as well.
    ''' </summary>
    ''' <param name="bUseTop">a boolean denoting whether or not to use top or limit. True == 'use top'</param>
    Public Sub New(ByVal connection As IDbConnection, ByVal bUseTop As Boolean)
        connectionString = connection.ConnectionString
        ' CType throws unless connection is a SQLiteConnection.
        sqlLite = CType(connection, SQLiteConnection)
        useTopValue = bUseTop
    End Sub

#Region "IDbConnectionManager Members"

    Public Function GetConnectionString() As String
        Return connectionString
    End Function

    ''' <summary>
    ''' If no connection was passed in, one is created from connectionString; a closed one is
    ''' reopened.
    ''' </summary>
    Public Function GetConnection() As IDbConnection Implements IDbConnectionManager.GetConnection
        If sqlLite Is Nothing Then
            sqlLite = New SQLiteConnection(connectionString)
            sqlLite.Open()
        End If

        If sqlLite.State = ConnectionState.Closed Then
            sqlLite.Open()
        End If

        Return sqlLite
    End Function

    ''' <summary>
    ''' The shared connection stays open when returned. Only other connections are closed.
    ''' </summary>
    Public Sub ReturnConnection(ByVal connection As IDbConnection) Implements IDbConnectionManager.ReturnConnection
        If Not connection Is sqlLite Then
            connection.Close()
        End If
    End Sub

    Public Function UseTop() As Boolean
        Return useTopValue
    End Function

#End Region

    ''' <summary>
    ''' Begins on the shared connection, so every command from this manager runs under it until it
    ''' ends.
    ''' </summary>
    Friend Function BeginReadCommittedTransaction() As IDbTransaction
        Return GetConnection.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
    End Function
End Class
End Namespace
