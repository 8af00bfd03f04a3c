Imports System.Data.OleDb

Namespace TelvoTra

    Partial Public Class AccessData

        Partial Private NotInheritable Class DataReaderAdapter

            ''' <summary>
            ''' Closes the reader, and the connection too when the adapter opened its own.
            ''' </summary>
            Private Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue AndAlso disposing Then
                    If _innerReader IsNot Nothing Then
                        _innerReader.Dispose()
                    End If
                    If _myHandle AndAlso ownConnection IsNot Nothing Then
                        ownConnection.Dispose()
                    End If
                End If
                disposedValue = True
            End Sub

        End Class

    End Class

End Namespace
