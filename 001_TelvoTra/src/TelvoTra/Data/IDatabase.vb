' Declares the contract a database backend meets. Connection settings are set through properties,
' and Connect and TestConnection report their outcome as a ConnectResultEnum. Queries are given
' either as raw SQL or as GlobalQueryEnum and GlobalNonQueryEnum keys, and each implementation
' supplies the SQL behind those keys.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace TelvoTra.Data

    Public Interface IDatabase

        Property ServerName() As String
        Property DatabaseName() As String
        Property UserName() As String
        Property Password() As String
        Property Port() As Integer
        Property UseConnectionPooling() As Boolean
        ReadOnly Property Connection() As IDbConnection
        ReadOnly Property Connected() As Boolean
        ReadOnly Property LastSystemError() As String

        Function TableExists(ByVal sTableName As String) As Boolean

        Function RequestSearchInstance(ByVal archive As Archive) As Object

        Function RunQuery(ByVal sSQL As String) As IDataReader
        ''' <summary>
        ''' ParamArray lets callers pass zero or more values, which the implementation applies to
        ''' the chosen query.
        ''' </summary>
        Function RunQuery(ByVal query As GlobalQueryEnum, _
                ByVal ParamArray args() As Object) As IDataReader
        Function RunQuerySequentialAccess(ByVal query As GlobalQueryEnum, _
                ByVal ParamArray args() As Object) As IDataReader
        Function ExecuteNonQuery(ByVal query As GlobalNonQueryEnum, _
                ByVal ParamArray args() As Object) As Integer

        Function TestConnection() As ConnectResultEnum
        Sub Disconnect()
        Function Connect() As ConnectResultEnum

    End Interface

End Namespace
