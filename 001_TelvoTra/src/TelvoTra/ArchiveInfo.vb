' Holds the document, page and folder counts of one archive, as read from its provider, together
' with the provider's database name and description. The constructor fills the counts through
' Refresh. Name and ProviderInfo ask the provider again on every read.
Imports System.Data.Common
Imports TelvoTra.Utils

Namespace TelvoTra

#Region "Archive"

    Public Class ArchiveInfo

        Private m_Archive As Archive
        Private m_nDocumentCount As Integer
        Private m_nPageCount As Integer
        Private m_nFolderCount As Integer

        Sub New(ByVal archive As Archive)
            m_Archive = archive
            ' A failing provider must not stop construction. The counts then keep their current
            ' values, which are 0 for a new object, until a later Refresh succeeds.
            Try
                Refresh()
            Catch ex As Exception
            End Try
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Archive.Provider.DatabaseName
            End Get
        End Property
        Public ReadOnly Property DocumentCount() As Integer
            Get
                Return m_nDocumentCount
            End Get
        End Property
        Public ReadOnly Property PageCount() As Integer
            Get
                Return m_nPageCount
            End Get
        End Property
        Public ReadOnly Property FolderCount() As Integer
            Get
                Return m_nFolderCount
            End Get
        End Property

        Public ReadOnly Property ProviderInfo() As String
            Get
                Return m_Archive.Provider.ToString
            End Get
        End Property

        Public Sub Refresh()
            ' Call this again to update the counts. The properties only return the stored fields
            ' and never query the provider themselves.
            m_Archive.Provider.GetArchiveInformation(m_nDocumentCount, m_nPageCount, m_nFolderCount)
        End Sub

    End Class

#End Region

End Namespace
