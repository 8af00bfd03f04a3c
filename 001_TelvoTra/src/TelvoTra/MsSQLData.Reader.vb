Imports System.Data.SqlClient

Namespace TelvoTra

    Partial Public Class MsSQLData

        Partial Private NotInheritable Class DataReaderWrapper

            ''' <summary>
            ''' Runs sSQL with its parameters args on oConn. With bCloseConn the connection is closed with the reader.
            ''' </summary>
            Public Sub Load(ByVal sSQL As String, ByVal oConn As SqlConnection, ByVal bSequential As Boolean, ByVal bCloseConn As Boolean, ByVal args() As Object)
                oConnection = oConn
                bIsSequentialAccess = bSequential
                bCloseConnection = bCloseConn
                Dim behavior As CommandBehavior = If(bSequential, CommandBehavior.SequentialAccess, CommandBehavior.Default)
                If bCloseConn Then behavior = behavior Or CommandBehavior.CloseConnection
                Using oCmd As New SqlCommand(sSQL, oConn)
                    AddParameters(oCmd, args)
                    oReader = oCmd.ExecuteReader(behavior)
                End Using
            End Sub

            Private Sub Dispose(ByVal bDisposing As Boolean)
                If bDisposing Then
                    If oReader IsNot Nothing Then oReader.Dispose()
                    If bCloseConnection AndAlso oConnection IsNot Nothing Then oConnection.Dispose()
                End If
                oReader = Nothing
                oConnection = Nothing
            End Sub

        End Class

    End Class

End Namespace
