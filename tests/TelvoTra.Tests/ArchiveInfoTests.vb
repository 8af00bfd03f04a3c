Imports TelvoTra

Public Class ArchiveInfoTests
    <Fact>
    Public Sub CountsTheArchiveAndRefreshes()
        Using server As New ArchiveServer("INSERT INTO folders VALUES (1, 0, 'Inbox', '20240101', '', 0)",
            "INSERT INTO documents VALUES (10, 1, 'Letter', '20240102', 2, 1, '.tif', 0)",
            "INSERT INTO pages VALUES (100, 10, 1, 'hello', 'Letter', 0, 0, 0)",
            "INSERT INTO pages VALUES (101, 10, 2, 'world', '', 0, 0, 0)")
            Dim info As New ArchiveInfo(New Archive(server.Db))
            Assert.Equal("archive", info.Name)
            Assert.Equal(1, info.FolderCount)
            Assert.Equal(1, info.DocumentCount)
            Assert.Equal(2, info.PageCount)
            Assert.Equal("DB: archive SERVER: " & server.Db.ServerName, info.ProviderInfo)
            server.Execute("INSERT INTO folders VALUES (2, 1, 'Old', '20230101', '', 0)",
                "INSERT INTO pages VALUES (102, 10, 3, '!', '', 0, 0, 0)")
            info.Refresh()
            Assert.Equal(2, info.FolderCount)
            Assert.Equal(3, info.PageCount)
        End Using
    End Sub
End Class
