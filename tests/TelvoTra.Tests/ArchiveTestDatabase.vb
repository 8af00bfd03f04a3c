Imports System.Data.SQLite
Imports System.Reflection
Imports TelvoTra
Imports TelvoTra.Data

''' <summary>
''' The test database handed to Archive in place of a server: an SQLite file made from the shipped
''' schema (Data/Archive.sql), answering the predefined queries with MsSQLData's own SQL, filled
''' in the way the providers fill it (quotes doubled, String.Format).
''' </summary>
Public Class ArchiveTestDatabase
    Implements IDatabase

    Private Shared ReadOnly SqlNames As New Dictionary(Of String, String) From {
        {"GetFolderQuery01", "SQL_GETFOLDER_01"}, {"GetFoldersQuery01", "SQL_GETFOLDERS_01"},
        {"GetDocumentQuery01", "SQL_GET_MASTER_01"}, {"GetDocumentsQuery01", "SQL_GET_DOCUMENTS_01"},
        {"GetPageIdQuery", "SQL_GET_PAGE_ID"}, {"GetPageContentQuery01", "SQL_GETPAGECONTENT_01"},
        {"GetPageContentQuery02", "SQL_GETPAGECONTENT_02"}, {"GetPageMetaData", "SQL_GETPAGEMETADATA_01"},
        {"GetInfoDocumentCount", "SQL_GETINFO_DOCUMENTCOUNT"}, {"GetInfoPageCount", "SQL_GETINFO_PAGECOUNT"},
        {"GetInfoFolderCount", "SQL_GETINFO_FOLDERCOUNT"}, {"GetUsersQuery01", "SQL_GETUSERS_01"},
        {"GetUserGroups01", "SQL_GETUSERGROUPS_01"}, {"GetUserGroups02", "SQL_GETUSERGROUPS_02"},
        {"UsersQuery01", "SQL_USERS_01"}, {"UsersQuery02", "SQL_USERS_02"},
        {"UpdateUserEmail01", "SQL_UPDATE_USER_EMAIL_01"}}

    Private ReadOnly m_file As String = Path.GetTempFileName()
    Private m_con As SQLiteConnection

    ''' <summary>
    ''' Creates the schema, then runs the given statements (test rows).
    ''' </summary>
    Public Sub New(ByVal ParamArray rows() As String)
        m_con = New SQLiteConnection("Data Source=" & m_file)
        m_con.Open()
        Dim schema As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TelvoTra", "Data", "Archive.sql"))
        For Each sql As String In schema.Split(";"c).Concat(rows)
            If sql.Trim().Length > 0 Then
                Using cmd As New SQLiteCommand(sql, m_con)
                    cmd.ExecuteNonQuery()
                End Using
            End If
        Next
    End Sub

    Private Shared Function Sql(ByVal name As String, ByVal args() As Object) As String
        Dim text As String = CStr(GetType(MsSQLData).GetField(SqlNames(name), BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
        Return String.Format(text, args.Select(Function(a) CObj(a.ToString().Replace("'", "''"))).ToArray())
    End Function

    Public Function RunQuery(ByVal query As GlobalQueryEnum, ByVal ParamArray args() As Object) As IDataReader Implements IDatabase.RunQuery
        Return RunQuery(Sql(query.ToString(), args))
    End Function

    Public Function RunQuery(ByVal sSQL As String) As IDataReader Implements IDatabase.RunQuery
        Return New SQLiteCommand(sSQL, m_con).ExecuteReader()
    End Function

    Public Function RunQuerySequentialAccess(ByVal query As GlobalQueryEnum, ByVal ParamArray args() As Object) As IDataReader Implements IDatabase.RunQuerySequentialAccess
        Return RunQuery(query, args)
    End Function

    Public Function ExecuteNonQuery(ByVal query As GlobalNonQueryEnum, ByVal ParamArray args() As Object) As Integer Implements IDatabase.ExecuteNonQuery
        Using cmd As New SQLiteCommand(Sql(query.ToString(), args), m_con)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public ReadOnly Property Connected As Boolean Implements IDatabase.Connected
        Get
            Return m_con IsNot Nothing
        End Get
    End Property

    Public Sub Disconnect() Implements IDatabase.Disconnect
        m_con.Dispose()
        m_con = Nothing
        SQLiteConnection.ClearAllPools()
        File.Delete(m_file)
    End Sub

    Public Overrides Function ToString() As String
        Return "SQLite " & m_file
    End Function

    Public Property ServerName As String Implements IDatabase.ServerName
    Public Property DatabaseName As String = "testarchive" Implements IDatabase.DatabaseName
    Public Property UserName As String = "admin" Implements IDatabase.UserName
    Public Property Password As String Implements IDatabase.Password
    Public Property Port As Integer Implements IDatabase.Port
    Public Property UseConnectionPooling As Boolean Implements IDatabase.UseConnectionPooling
    Public ReadOnly Property Connection As IDbConnection Implements IDatabase.Connection
        Get
            Return m_con
        End Get
    End Property
    Public ReadOnly Property LastSystemError As String = String.Empty Implements IDatabase.LastSystemError
    Public Function TableExists(ByVal sTableName As String) As Boolean Implements IDatabase.TableExists
        Return False
    End Function
    Public Function RequestSearchInstance(ByVal archive As Archive) As Object Implements IDatabase.RequestSearchInstance
        Return Nothing
    End Function
    Public Function TestConnection() As ConnectResultEnum Implements IDatabase.TestConnection
        Return ConnectResultEnum.Connected
    End Function
    Public Function Connect() As ConnectResultEnum Implements IDatabase.Connect
        Return ConnectResultEnum.Connected
    End Function
End Class
