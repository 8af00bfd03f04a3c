Imports TelvoTra

Public Class ArchiveInfoTests
    <Fact>
    Public Sub CountsTheArchiveAndRefreshes()
        Dim db As New ArchiveTestDatabase("INSERT INTO folders VALUES (1, 0, 'Inbox', '20240101', '', 0)",
            "INSERT INTO documents VALUES (10, 1, 'Letter', '20240102', 2, 1, '.tif', 0)",
            "INSERT INTO pages VALUES (100, 10, 1, 'hello', 'Letter', 0, 0, 0)",
            "INSERT INTO pages VALUES (101, 10, 2, 'world', '', 0, 0, 0)")
        Dim info As New ArchiveInfo(New Archive(db))
        Assert.Equal("testarchive", info.Name)
        Assert.Equal(1, info.FolderCount)
        Assert.Equal(1, info.DocumentCount)
        Assert.Equal(2, info.PageCount)
        Assert.StartsWith("SQLite ", info.ProviderInfo)
        db.RunQuery("DELETE FROM pages WHERE id = 101").Dispose()
        info.Refresh()
        Assert.Equal(1, info.PageCount)
        db.Disconnect()
    End Sub
End Class
