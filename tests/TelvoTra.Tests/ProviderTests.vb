Imports System.Reflection
Imports System.Resources
Imports TelvoTra
Imports TelvoTra.Data

''' <summary>
''' No SQL Server, Access or reachable MySQL string here: the providers run up to their connect
''' result and their not-connected paths.
''' </summary>
Public Class ProviderTests
    Private Shared Function Providers() As IDatabase()
        Return New IDatabase() {New MsSQLData(), New AccessData(), New MySqlData()}
    End Function

    <Fact>
    Public Sub ConnectWithoutItsSettingsReportsAMissingParameter()
        For Each db As IDatabase In Providers()
            db.DatabaseName = "archive"
            Assert.Equal(ConnectResultEnum.MissingParameter, db.Connect())
            Assert.Equal(ConnectResultEnum.MissingParameter, db.TestConnection())
            Assert.False(db.Connected)
        Next
    End Sub

    <Fact>
    Public Sub AFailedConnectIsReportedAsASystemErrorWithItsCause()
        Dim missing As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".mdb")
        For Each db As IDatabase In Providers()
            db.ServerName = "localhost"
            db.DatabaseName = If(TypeOf db Is AccessData, missing, "archive")
            db.UserName = "archivist"
            db.Password = "secret"
            db.Port = 1
            Assert.Equal(ConnectResultEnum.SystemError, db.Connect())
            Assert.NotEmpty(db.LastSystemError)
            Assert.False(db.Connected)
            db.Disconnect()
        Next
        ' A half-made OleDb connection would abort the process from its finalizer here.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    <Fact>
    Public Sub QueriesOnAClosedProviderReturnNothing()
        For Each db As IDatabase In Providers()
            Assert.Null(db.RunQuery(GlobalQueryEnum.GetFolderQuery01, 1))
            Assert.Null(db.RunQuerySequentialAccess(GlobalQueryEnum.GetPageIdQuery, 1, 2))
            Assert.Equal(-1, db.ExecuteNonQuery(GlobalNonQueryEnum.UpdateWidthHeight, 1, 2, 3))
        Next
    End Sub

    <Fact>
    Public Sub AccessAnswersTheQueriesItHasNotWithNotImplemented()
        Dim db As New AccessData()
        Assert.Throws(Of NotImplementedException)(Function() db.RunQuery(GlobalQueryEnum.UsersQuery02))
        Assert.Equal("Admin", db.UserName)
    End Sub

    <Fact>
    Public Sub EveryPredefinedQueryRunsOnTheShippedSchema()
        Dim texts As New List(Of String)
        For Each field As FieldInfo In GetType(MsSQLData).GetFields(BindingFlags.NonPublic Or BindingFlags.Static)
            If field.IsLiteral AndAlso field.Name.StartsWith("SQL_") Then texts.Add(CStr(field.GetValue(Nothing)))
        Next
        Assert.Equal(55, texts.Count)
        Dim resources As New ResourceManager("Resources", GetType(AccessData).Assembly)
        For Each entry As DictionaryEntry In resources.GetResourceSet(Globalization.CultureInfo.InvariantCulture, True, True)
            If Text.RegularExpressions.Regex.IsMatch(CStr(entry.Value), "^(SELECT|UPDATE|INSERT|DELETE) ") Then texts.Add(CStr(entry.Value))
        Next
        Assert.Equal(55 + 23, texts.Count)
        Dim db As New ArchiveTestDatabase()
        For Each sql As String In texts
            db.RunQuery(String.Format(sql, "1", "2", "3", "4")).Dispose()
        Next
        db.Disconnect()
    End Sub
End Class
