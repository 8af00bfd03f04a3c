Imports Microsoft.VisualBasic
Imports System.Data

Namespace NClassifier.Bayesian
    ''' <summary>
    ''' Provides methods to borrow and return database connections
    ''' </summary>
    Public Interface IDbConnectionManager
        ''' <summary>
        ''' Gets a connection from the pool of connections.
        ''' </summary>
        ''' <returns>an open connection</returns>
        Function GetConnection() As IDbConnection

        ''' <summary>
        ''' Returns a connection to the pool of connections.
        ''' </summary>
        ''' <param name="connection">the connection to return</param>
        Sub ReturnConnection(ByVal connection As IDbConnection)
    End Interface
End Namespace
