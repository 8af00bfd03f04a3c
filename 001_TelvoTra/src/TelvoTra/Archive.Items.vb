Imports System.IO
Imports TelvoTra.Data
Imports TelvoTra.Utils

Namespace TelvoTra

    ''' <summary>
    ''' The folders, documents and pages of the archive. The columns are read in the order the
    ''' providers' queries return them (see Data/Archive.sql).
    ''' </summary>
    Partial Public Class Archive

        ''' <summary>
        ''' Nothing when no folder has that id.
        ''' </summary>
        Public Function GetFolder(ByVal nId As Integer) As Folder
            Using reader As IDataReader = m_oDatabase.RunQuery(GlobalQueryEnum.GetFolderQuery01, nId)
                If reader IsNot Nothing AndAlso reader.Read() Then
                    Return ReadFolder(reader)
                End If
            End Using
            Return Nothing
        End Function

        ''' <summary>
        ''' Nothing when no document has that id.
        ''' </summary>
        Public Function GetDocument(ByVal nId As Integer) As Document
            Using reader As IDataReader = m_oDatabase.RunQuery(GlobalQueryEnum.GetDocumentQuery01, nId)
                If reader IsNot Nothing AndAlso reader.Read() Then
                    Return ReadDocument(reader)
                End If
            End Using
            Return Nothing
        End Function

        ''' <summary>
        ''' 0 when the document has no page with that number.
        ''' </summary>
        Public Function GetPageId(ByVal nDocumentId As Integer, ByVal nPageNr As Integer) As Integer
            Return m_oProvider.ReadInteger(GlobalQueryEnum.GetPageIdQuery, nDocumentId, nPageNr)
        End Function

        Public Function GetPageContent(ByVal nPageId As Integer) As String
            Using reader As IDataReader = m_oDatabase.RunQuery(GlobalQueryEnum.GetPageContentQuery01, nPageId)
                If reader IsNot Nothing AndAlso reader.Read() Then
                    Return DataReaderHelpers.ReadStringOrEmpty(0, reader)
                End If
            End Using
            Return String.Empty
        End Function

        Public Function GetPageBarcodes(ByVal nPageId As Integer) As List(Of String)
            Dim barcodes As New List(Of String)
            Using reader As IDataReader = m_oDatabase.RunQuery(GlobalQueryEnum.GetPageContentQuery02, nPageId)
                Do While reader IsNot Nothing AndAlso reader.Read()
                    barcodes.Add(DataReaderHelpers.ReadStringOrEmpty(0, reader))
                Loop
            End Using
            Return barcodes
        End Function

        ''' <summary>
        ''' An empty MetaData when the page has none.
        ''' </summary>
        Public Function GetPageMetaData(ByVal nPageId As Integer) As MetaData
            Dim data As New MetaData()
            Using reader As IDataReader = m_oDatabase.RunQuery(GlobalQueryEnum.GetPageMetaData, nPageId)
                If reader IsNot Nothing AndAlso reader.Read() Then
                    data.Name = DataReaderHelpers.ReadStringOrEmpty(0, reader)
                End If
            End Using
            Return data
        End Function

        ''' <summary>
        ''' The icon the system shows for files with the extension sExt (".pdf"), taken from an
        ''' empty sample file of that type in the temp directory.
        ''' </summary>
        Public Function GetAssociatedIcon(ByVal itemType As ItemTypeEnum, ByVal size As IconSizeEnum, ByVal sExt As String) As Drawing.Image
            Dim sSample As String = Path.Combine(TempDirectory, "icon" & sExt)
            If Not File.Exists(sSample) Then
                File.WriteAllBytes(sSample, New Byte() {})
            End If
            Return IconExtraction.GetAssociatedIcon(sSample, True, If(size = IconSizeEnum.Icon16x16, API.IconTypes.Small, API.IconTypes.Large))
        End Function

        ''' <summary>
        ''' Columns: id, parent id, name, iso date, notes, read-only.
        ''' </summary>
        Private Function ReadFolder(ByVal r As IDataReader) As Folder
            Return New Folder(Me, DataReaderHelpers.ReadInt32Value(0, r), DataReaderHelpers.ReadInt32Value(1, r), DataReaderHelpers.ReadStringOrEmpty(2, r), _
                              DataReaderHelpers.ReadStringOrEmpty(3, r), DataReaderHelpers.ReadStringOrEmpty(4, r), DataReaderHelpers.ReadInt32Value(5, r) <> 0)
        End Function

        ''' <summary>
        ''' Columns: id, folder id, name, iso date, page count, graphical, file extension, read-only.
        ''' </summary>
        Private Function ReadDocument(ByVal r As IDataReader) As Document
            Return New Document(Me, DataReaderHelpers.ReadInt32Value(0, r), DataReaderHelpers.ReadInt32Value(1, r), DataReaderHelpers.ReadStringOrEmpty(2, r), _
                                DataReaderHelpers.ReadStringOrEmpty(3, r), DataReaderHelpers.ReadInt32Value(4, r), DataReaderHelpers.ReadInt32Value(5, r) <> 0, _
                                DataReaderHelpers.ReadStringOrEmpty(6, r), DataReaderHelpers.ReadInt32Value(7, r) <> 0)
        End Function

        Partial Public Class ArchiveProvider

            Public Function GetSubfolders(ByVal nFolderId As Integer) As FolderCollection
                Dim folders As New FolderCollection()
                Using reader As IDataReader = Db.RunQuery(GlobalQueryEnum.GetFoldersQuery01, nFolderId)
                    Do While reader IsNot Nothing AndAlso reader.Read()
                        folders.Add(m_oArchive.ReadFolder(reader))
                    Loop
                End Using
                Return folders
            End Function

            Public Function GetSubDocuments(ByVal nFolderId As Integer) As DocumentCollection
                Dim documents As New DocumentCollection()
                Using reader As IDataReader = Db.RunQuery(GlobalQueryEnum.GetDocumentsQuery01, nFolderId)
                    Do While reader IsNot Nothing AndAlso reader.Read()
                        documents.Add(m_oArchive.ReadDocument(reader))
                    Loop
                End Using
                Return documents
            End Function

        End Class

    End Class

End Namespace
