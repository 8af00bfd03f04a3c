Imports TelvoTra

Public Class FolderTests
    Private Shared Function NewServer() As ArchiveServer
        Return New ArchiveServer(
            "INSERT INTO folders VALUES (1, 0, 'Inbox', '20240101', 'mail', 0)",
            "INSERT INTO folders VALUES (2, 1, 'Beta', '20240305', '', 1)",
            "INSERT INTO folders VALUES (3, 1, 'Alpha', '20231224', '', 0)",
            "INSERT INTO folders VALUES (4, 1, 'Gamma', '20240101', '', 0)",
            "INSERT INTO documents VALUES (10, 1, 'Letter', '20240102', 2, 1, '.tif', 0)")
    End Function

    <Fact>
    Public Sub LoadsAFolderWithItsParentSubfoldersAndDocuments()
        Using server As ArchiveServer = NewServer()
            Dim archive As New Archive(server.Db)
            Assert.Null(Folder.Load(archive, 0))
            Assert.Null(Folder.Load(archive, 99))
            Dim beta As Folder = Folder.Load(archive, 2)
            Assert.Equal("Beta", beta.Name)
            Assert.True(beta.IsReadOnly)
            Assert.Throws(Of ApplicationException)(Sub() beta.Name = "x")
            Assert.Equal("Inbox", beta.Parent.Name)
            Assert.Equal("mail", beta.Parent.Notes)

            Dim subfolders As FolderCollection = beta.Parent.SubFolders
            Assert.Equal(3, subfolders.Count)
            Assert.True(subfolders.Contains(3))
            Assert.Equal("Alpha", subfolders(3).Name)
            Assert.Equal("2,3,4", subfolders.Ids.ToString())
            Assert.Equal("TelvoTra.Folder,TelvoTra.Folder,TelvoTra.Folder", subfolders.ToString())
            Assert.True(subfolders.Remove(3))
            Assert.Equal(2, subfolders.ToArray().Length)
            Assert.Equal({10}, beta.Parent.Documents.Ids)
        End Using
    End Sub

    <Fact>
    Public Sub ReloadsATopLevelFolderAndASubfolder()
        Using server As ArchiveServer = NewServer()
            Dim archive As New Archive(server.Db)
            Dim inbox As Folder = Folder.Load(archive, 1)
            Dim beta As Folder = Folder.Load(archive, 2)
            server.Execute("UPDATE folders SET name = 'Post' WHERE id = 1", "UPDATE folders SET name = 'Beta 2' WHERE id = 2")
            inbox.ReloadFromArchive()
            beta.ReloadFromArchive()
            Assert.Equal("Post", inbox.Name)
            Assert.Equal(0, inbox.ParentId)
            Assert.Equal("Beta 2", beta.Name)
            Assert.Equal(1, beta.ParentId)
        End Using
    End Sub

    <Fact>
    Public Sub SortsByNameAndDateInBothOrders()
        Using server As ArchiveServer = NewServer()
            Dim subfolders As FolderCollection = Folder.Load(New Archive(server.Db), 1).SubFolders
            Dim names = Function(by As FolderCollection.SortByEnum, order As FolderCollection.SortOrderEnum) _
                subfolders.SortedItems(by, order).Select(Function(f) f.Name).ToArray()
            Assert.Equal({"Alpha", "Beta", "Gamma"}, names(FolderCollection.SortByEnum.SortByName, FolderCollection.SortOrderEnum.Ascending))
            Assert.Equal({"Gamma", "Beta", "Alpha"}, names(FolderCollection.SortByEnum.SortByName, FolderCollection.SortOrderEnum.Descending))
            Assert.Equal({"Beta", "Gamma", "Alpha"}, names(FolderCollection.SortByEnum.SortByDate, FolderCollection.SortOrderEnum.Descending))
            Assert.Equal({4, 3, 2}, subfolders.SortedItems(FolderCollection.SortByEnum.SortById, FolderCollection.SortOrderEnum.Descending).Select(Function(f) f.Id))
        End Using
    End Sub
End Class
