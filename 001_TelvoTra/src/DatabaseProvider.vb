' Abstract base for database back ends. Derived classes supply connecting, disconnecting, command
' creation, non-query execution, data readers, logging and the provider name. This base keeps only
' the connection string and a Status value of type DBType, and turns the database kind into
' display text taken from StringTable. GetStateText asks the derived GetState override, while
' GetStateDetail reads the Status field, so a derived class has to keep Status set for the detail
' text to match the current kind.
Friend MustInherit Partial Class DatabaseProvider

    ''' <summary>
    ''' Read directly by GetStateDetail, so nothing here updates it from GetState.
    ''' </summary>
    Friend Status As DBType

    Friend ConnectionString As String

    ''' <summary>
    ''' 创建数据库连接
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public MustOverride Function CreateConnection() As IDbConnection

    Public MustOverride Function GetState() As DBType

#Region "ExecuteNonQuery"
    ''' <summary>
    ''' ExecuteNonQuery
    ''' </summary>
    ''' <param name="sqlCmd">ExecuteNonQuery 语句 sql语句</param>
    ''' <returns>数值，所影响的行数</returns>
    Public MustOverride Function ExecuteNonQuery(ByVal sqlCmd As String) As Integer
#End Region

    ''' <summary>
    ''' 获取sql命令
    ''' </summary>
    ''' <param name="sqlCmdString">sql语句</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public MustOverride Function CreateCommand(ByVal sqlCmdString As String) As IDbCommand

    Public MustOverride Function GetProviderName() As String

    ''' <summary>
    ''' 返回DataReader
    ''' </summary>
    ''' <param name="sqlCmd">命令语句(匿名 )</param>
    ''' <returns>返回DataReader</returns>
    ''' <remarks></remarks>
    Public MustOverride Function ExecuteReader(ByVal sqlCmd As String) As IDataReader

    Public MustOverride Sub Disconnect()

    Public MustOverride Sub SetLog(ByVal log As TelvoTra.Utils.Log)

    Public MustOverride Function Connect(ByVal connectionString As String) As Boolean

    Friend Sub New()
        ' Starts as an empty string rather than Nothing, so GetConnectionString returns text even
        ' when no string was given.
        Me.ConnectionString = String.Empty
    End Sub

    Friend Sub New(ByVal connectionString As String)
        ' Stored as given, with no check; passing Nothing here makes GetConnectionString return
        ' Nothing.
        Me.ConnectionString = connectionString
    End Sub

    Friend Function GetConnectionString() As String
        Return ConnectionString
    End Function

    Public Function GetStateText() As String
        ' SQLServer and Oracle map to the same entry, Sqlite and Access give an empty string, and
        ' any other kind gets a third entry; for example, Access returns String.Empty.
        Select Case GetState()
            Case DBType.SQLServer
                Return StringTable.fpr(1630969038)
            Case DBType.Oracle
                Return StringTable.fpr(1630969038)
            Case DBType.Sqlite
                Return String.Empty
            Case DBType.Access
                Return String.Empty
            Case Else
                Return StringTable.fpr(1630969075)
        End Select
    End Function

    Public Function GetStateDetail() As String
        ' Access has no case here, so it falls to the Else entry, unlike GetStateText, where it
        ' yields an empty string.
        Select Case Status
            Case DBType.SQLServer
                Return StringTable.fpr(1630969056)
            Case DBType.Oracle
                Return StringTable.fpr(1630969056)
            Case DBType.Sqlite
                Return StringTable.fpr(1630968981)
            Case Else
                Return StringTable.fpr(1630968964)
        End Select
    End Function

End Class
