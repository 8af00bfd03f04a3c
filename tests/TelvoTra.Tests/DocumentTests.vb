Imports TelvoTra

Public Class DocumentTests
    Private Shared Function NewServer() As ArchiveServer
        Return New ArchiveServer(
            "INSERT INTO folders VALUES (1, 0, 'Inbox', '20240101', '', 0)",
            "INSERT INTO documents VALUES (10, 1, 'Letter', '20240102', 2, 1, '.tif', 0)",
            "INSERT INTO documents VALUES (11, 1, 'Invoice', '20240101', 0, 0, '.pdf', 0)",
            "INSERT INTO pages VALUES (100, 10, 1, 'Dear ', 'Letter to Bob', 0, 0, 0)",
            "INSERT INTO pages VALUES (101, 10, 2, 'Bob', '', 0, 0, 0)",
            "INSERT INTO barcodes VALUES (100, 'A-1')", "INSERT INTO barcodes VALUES (101, 'B-2')",
            "INSERT INTO barcodes VALUES (101, 'B-3')")
    End Function

    <Fact>
    Public Sub LoadsADocumentWithItsPagesContentBarcodesAndMetaData()
        Using server As ArchiveServer = NewServer()
            Dim archive As New Archive(server.Db)
            Assert.Null(Document.Load(archive, 0))
            Dim letter As Document = Document.Load(archive, 10)
            Assert.Equal("Letter", letter.Name)
            Assert.True(letter.IsGraphical)
            Assert.Equal(".tif", letter.FileExt)
            Assert.Equal("Inbox", letter.Parent.Name)
            Assert.Equal(2, letter.PageCount)
            Assert.Equal(101, letter.Pages(2).PageId)
            Assert.Throws(Of ArgumentOutOfRangeException)(Function() letter.Pages(3))
            Assert.Equal("Dear Bob", letter.GetContent())
            Assert.Equal({"A-1", "B-2", "B-3"}, letter.GetBarcodes())
            Assert.Equal("Letter to Bob", letter.GetMetaData().Name)
            Assert.Equal("", letter.Pages(2).GetMetaData().Name)
            ' A document without pages has no first page to read metadata from.
            Assert.Throws(Of ArgumentOutOfRangeException)(Function() Document.Load(archive, 11).GetMetaData())
        End Using
    End Sub

    <Fact>
    Public Sub ListsAndSortsTheDocumentsOfAFolder()
        Using server As ArchiveServer = NewServer()
            Dim docs As DocumentCollection = Folder.Load(New Archive(server.Db), 1).Documents
            Assert.Equal(2, docs.Count)
            Assert.Equal("TelvoTra.Document,TelvoTra.Document", docs.ToString())
            Assert.Equal({"Letter", "Invoice"}, docs.SortedItems(DocumentCollection.SortByEnum.SortByName, DocumentCollection.SortOrderEnum.Descending).Select(Function(d) d.Name))
            Assert.Equal({11, 10}, docs.SortedItems(DocumentCollection.SortByEnum.SortByDate, DocumentCollection.SortOrderEnum.Ascending).Select(Function(d) d.Id))
        End Using
    End Sub

    <Fact>
    Public Sub GivesTheIconOfTheDocumentsFileType()
        Using server As ArchiveServer = NewServer()
            Dim letter As Document = Document.Load(New Archive(server.Db), 10)
            Using icon As Drawing.Image = letter.GetAssociatedIcon(Data.IconSizeEnum.Icon32x32)
                Assert.Equal(New Drawing.Size(32, 32), icon.Size)
            End Using
        End Using
    End Sub
End Class
