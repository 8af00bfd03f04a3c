Imports System.Data.Odbc

Namespace TelvoTra

    Partial Public Class MySqlData

        Partial Private NotInheritable Class DataReaderWrapper

            ''' <summary>
            ''' Runs sql on connection. A pooled connection is closed with the reader.
            ''' </summary>
            Public Sub Create(ByVal sql As String, ByVal connection As OdbcConnection, ByVal sequential As Boolean, ByVal pooled As Boolean)
                con = connection
                isSequential = sequential
                useConnPool = pooled
                Dim behavior As CommandBehavior = If(sequential, CommandBehavior.SequentialAccess, CommandBehavior.Default)
                If pooled Then behavior = behavior Or CommandBehavior.CloseConnection
                Using comm As New OdbcCommand(sql, connection)
                    reader = comm.ExecuteReader(behavior)
                End Using
            End Sub

            Private Sub Dispose(ByVal disposing As Boolean)
                If disposing Then
                    If reader IsNot Nothing Then reader.Dispose()
                    If useConnPool AndAlso con IsNot Nothing Then con.Dispose()
                End If
                reader = Nothing
                con = Nothing
            End Sub

        End Class

    End Class

End Namespace
