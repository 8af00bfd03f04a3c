Imports TelvoTra

Public Class AdminTests
    Private Shared Function NewServer() As ArchiveServer
        Return New ArchiveServer(
            "INSERT INTO usergroups VALUES (3, 'Sales')", "INSERT INTO usergroups VALUES (5, 'Support')",
            "INSERT INTO users VALUES (1, 'anna', 'Anna A', 'anna@example.org', '0,3', '', '', '', '', 's1', 'IP')",
            "INSERT INTO users VALUES (2, 'bert', 'Bert B', 'bert@example.org', '5,x,9', 'bert', 'pc7', '10.0.0.7', 'pc7', '', '')")
    End Function

    <Fact>
    Public Sub ListsUsersAndGroupsAndMapsEachUserToTheGroupsItNames()
        Using server As ArchiveServer = NewServer()
            Dim admin As Admin = New Archive(server.Db).Admin
            Assert.Equal({"anna", "bert"}, admin.GetUserNames())
            Assert.Equal({"Public", "Sales", "Support"}, admin.GetUserGroups().Select(Function(g) g.GroupName))
            Assert.Equal("Support", admin.GetUserGroup(5).GroupName)
            Assert.False(admin.GetUserGroup(5).IsReadOnly)
            Assert.Null(admin.GetUserGroup(42))

            Dim users As List(Of Admin.UserDetails) = admin.GetUserDetails()
            Assert.Equal(2, users.Count)
            ' Group 0 (Public) makes anna an administrator; bert's unknown ids 9 and "x" are dropped.
            Assert.True(users(0).IsAdministrator)
            Assert.Equal({"Public", "Sales"}, users(0).UserGroups.Select(Function(g) g.GroupName))
            Assert.False(users(1).IsAdministrator)
            Assert.Equal({"Support"}, users(1).UserGroups.Select(Function(g) g.GroupName))
        End Using
    End Sub

    <Fact>
    Public Sub ReportsTheLicenceLockFromTheLockColumnsNotTheEmailAddress()
        Using server As ArchiveServer = NewServer()
            Dim admin As Admin = New Archive(server.Db).Admin
            Dim anna As Admin.UserDetails = admin.GetUserDetails("anna")
            Assert.Equal("anna@example.org", anna.EmailAddress)
            Assert.False(anna.AppLicenseLock.Locked)
            Assert.Equal("s1", anna.WebSession)
            Dim bert As Admin.UserDetails = admin.GetUserDetails("bert")
            Assert.True(bert.AppLicenseLock.Locked)
            Assert.Equal("10.0.0.7", bert.AppLicenseLock.IPAddress)
            Assert.Equal("pc7", bert.AppLicenseLock.HostName)
            Assert.Null(admin.GetUserDetails("nobody"))
        End Using
    End Sub

    <Fact>
    Public Sub SettingTheEmailAddressWritesItToTheDatabase()
        Using server As ArchiveServer = NewServer()
            Dim admin As Admin = New Archive(server.Db).Admin
            admin.GetUserDetails("bert").EmailAddress = "o'neil@example.org"
            Assert.Equal("o'neil@example.org", New Archive(server.Db).Admin.GetUserDetails("bert").EmailAddress)
            Assert.Equal("anna@example.org", New Archive(server.Db).Admin.GetUserDetails("anna").EmailAddress)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutTheIndexDatabaseNoUserIsListed()
        Using server As ArchiveServer = NewServer()
            Dim admin As Admin = New Archive(server.Db).Admin
            server.Db.Disconnect()
            Assert.Empty(admin.GetUserNames())
            Assert.Empty(admin.GetUserDetails())
        End Using
    End Sub
End Class
