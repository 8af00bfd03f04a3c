Imports System.Data.OleDb

Namespace TelvoTra

    Partial Public Class AccessData

        ''' <summary>
        ''' Binds args in their order to the query's ? parameters.
        ''' </summary>
        Private Shared Sub AddParameters(ByVal command As OleDbCommand, ByVal args() As Object)
            For i As Integer = 0 To args.Length - 1
                command.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
            Next
        End Sub

        Partial Private NotInheritable Class DataReaderAdapter

            ''' <summary>
            ''' Closes the reader, and the connection too when the adapter opened its own.
            ''' </summary>
            Private Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue AndAlso disposing Then
                    If _innerReader IsNot Nothing Then
                        _innerReader.Dispose()
                    End If
                    If _ownsConnection AndAlso ownConnection IsNot Nothing Then
                        ownConnection.Dispose()
                    End If
                End If
                disposedValue = True
            End Sub

        End Class

    End Class

End Namespace
