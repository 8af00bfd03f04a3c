' Hands out a freshly opened OdbcConnection built from the stored connection string on every
' GetConnection call and closes it on ReturnConnection, so each caller owns its own connection.
Imports System.Data
Imports System.Data.Common
Imports System.Data.Odbc

Namespace NClassifier.Bayesian
Public Class OdbcConnectionManager
    Implements IDbConnectionManager
    Private m_sConnection As String = [String].Empty

    Public Sub New(ByVal connectionString As String)
        Me.m_sConnection = connectionString
    End Sub

    Public Function GetConnection() As IDbConnection Implements IDbConnectionManager.GetConnection
        Dim conn As New OdbcConnection(m_sConnection)
        conn.Open()
        Return conn
    End Function

    Public Sub ReturnConnection(ByVal connection As IDbConnection) Implements IDbConnectionManager.ReturnConnection
        ' A Nothing connection is ignored.
        If connection IsNot Nothing Then
            connection.Close()
        End If
    End Sub
End Class
End Namespace
