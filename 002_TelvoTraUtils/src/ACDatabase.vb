''' <summary>
''' Common base of the database wrappers (SQLiteDatabase, CODBCDatabase).
''' </summary>
Public MustInherit Class ACDatabase
    Public Enum enuDBType
        dbtUNKOWN
        dbtMYSQL
        dbtSQLSERVER
        dbtSQLite
        dbtACCESS
    End Enum

    Protected m_sConnectionString As String
    Protected nDBType As enuDBType

    Public MustOverride ReadOnly Property GetDBConnection() As IDbConnection
    Public MustOverride Function GetDBType() As enuDBType
    Public MustOverride Function GetDatabaseName() As String
    Public MustOverride Function Execute(ByVal sSQL As String) As Integer
    Public MustOverride Function GetDataReader(ByVal sSQL As String) As IDataReader
    Public MustOverride Function GetCommand(ByVal sSQL As String) As IDbCommand
    Public MustOverride Sub Close()
End Class
