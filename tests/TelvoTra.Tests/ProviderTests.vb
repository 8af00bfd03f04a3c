Imports TelvoTra
Imports TelvoTra.Data

''' <summary>
''' No Access or reachable MySQL string here: the providers run up to their connect result and
''' their not-connected paths; MsSQLData also runs on the SQL Server stand-in.
''' </summary>
Public Class ProviderTests
    Private Shared Function Providers() As IDatabase()
        Return New IDatabase() {New MsSQLData(), New AccessData(), New MySqlData()}
    End Function

    <Fact>
    Public Sub ConnectWithoutItsSettingsReportsAMissingParameter()
        For Each db As IDatabase In Providers()
            ' Access needs only its database file; the others need a password too.
            db.DatabaseName = If(TypeOf db Is AccessData, Nothing, "archive")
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
        ' An Access database without a password is opened without one, not refused.
        Dim access As New AccessData() With {.DatabaseName = missing}
        Assert.Equal(ConnectResultEnum.SystemError, access.Connect())
        Assert.NotEmpty(access.LastSystemError)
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
    Public Sub AQueryOnATableThatIsNotThereThrowsASystemException()
        Using server As New ArchiveServer()
            Assert.Throws(Of SystemException)(Function() server.Db.RunQuery("SELECT id FROM nothere"))
        End Using
    End Sub

    <Fact>
    Public Sub AFailedSequentialQueryLeavesLaterQueriesInAnyColumnOrder()
        Using server As New ArchiveServer("INSERT INTO folders VALUES (1, 0, 'Inbox', '20240101', 'mail', 0)")
            server.Execute("DROP TABLE pages")
            Assert.Throws(Of SystemException)(Function() server.Db.RunQuerySequentialAccess(GlobalQueryEnum.GetPageIdQuery, 1, 2))
            Using reader As IDataReader = server.Db.RunQuery(GlobalQueryEnum.GetFolderQuery01, 1)
                Assert.True(reader.Read())
                Assert.Equal("Inbox", reader.GetString(2))
                Assert.Equal(1, reader.GetInt32(0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub WithPoolingEachStatementRunsOnItsOwnConnectionWithItsParameters()
        Using server As New ArchiveServer("INSERT INTO users (id, name, email) VALUES (1, 'anna', 'anna@example.org')")
            server.Db.UseConnectionPooling = True
            Assert.True(server.Db.Connected)
            Assert.Equal(1, server.Db.ExecuteNonQuery(GlobalNonQueryEnum.UpdateUserEmail01, "anna", "o'neil@example.org"))
            Using reader As IDataReader = server.Db.RunQuery(GlobalQueryEnum.UsersQuery01, "anna")
                Assert.True(reader.Read())
                Assert.Equal("o'neil@example.org", reader.GetString(3))
            End Using
        End Using
    End Sub
End Class
