Imports System.IO
Imports TelvoTra.Data

Namespace TelvoTra

    ''' <summary>
    ''' An archive opened on one database provider. The classes of the archive (Admin, ArchiveInfo,
    ''' Folder, Document, the image and PDF helpers) read their data through it.
    ''' </summary>
    Partial Public Class Archive

        Private ReadOnly m_oDatabase As IDatabase
        Private ReadOnly m_oProvider As ArchiveProvider
        Private ReadOnly m_oCache As ArchiveCache
        Private ReadOnly m_oSettings As New ArchiveSettings()

        ''' <summary>
        ''' The provider is used as it is handed in: connect it before reading through the archive.
        ''' </summary>
        Public Sub New(ByVal database As IDatabase)
            m_oDatabase = database
            m_oProvider = New ArchiveProvider(Me)
            m_oCache = New ArchiveCache(m_oProvider)
        End Sub

        Public ReadOnly Property Provider() As ArchiveProvider
            Get
                Return m_oProvider
            End Get
        End Property

        Public ReadOnly Property Cache() As ArchiveCache
            Get
                Return m_oCache
            End Get
        End Property

        Public ReadOnly Property Settings() As ArchiveSettings
            Get
                Return m_oSettings
            End Get
        End Property

        ''' <summary>
        ''' The folder the program runs from; the helper programs and their data lie there.
        ''' </summary>
        Public ReadOnly Property WorkingDirectory() As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory
            End Get
        End Property

        Public ReadOnly Property TempDirectory() As String
            Get
                Return Path.GetTempPath()
            End Get
        End Property

        ''' <summary>
        ''' Users and groups of this archive.
        ''' </summary>
        Public ReadOnly Property Admin() As Admin
            Get
                Return New Admin(Me)
            End Get
        End Property

        Public Class ArchiveSettings
            Public Property UseCommandLineConversion() As Boolean
            ''' <summary>
            ''' A System.Drawing.Drawing2D.InterpolationMode value.
            ''' </summary>
            Public Property ColorInterpolationMode() As Integer = CInt(Drawing.Drawing2D.InterpolationMode.HighQualityBicubic)
        End Class

        Public Class ArchiveCache
            Private ReadOnly m_oDatabase As ArchiveProvider

            Friend Sub New(ByVal database As ArchiveProvider)
                m_oDatabase = database
            End Sub

            Public ReadOnly Property Database() As ArchiveProvider
                Get
                    Return m_oDatabase
                End Get
            End Property
        End Class

        ''' <summary>
        ''' The archive's queries on its IDatabase.
        ''' </summary>
        Partial Public Class ArchiveProvider
            Private ReadOnly m_oArchive As Archive

            Friend Sub New(ByVal archive As Archive)
                m_oArchive = archive
            End Sub

            Private ReadOnly Property Db() As IDatabase
                Get
                    Return m_oArchive.m_oDatabase
                End Get
            End Property

            Public ReadOnly Property DatabaseName() As String
                Get
                    Return Db.DatabaseName
                End Get
            End Property

            Public ReadOnly Property UserName() As String
                Get
                    Return Db.UserName
                End Get
            End Property

            ''' <summary>
            ''' The index database is the provider's connection.
            ''' </summary>
            Public ReadOnly Property IsIndexingDBLoaded() As Boolean
                Get
                    Return Db.Connected
                End Get
            End Property

            Public Function RunQuery(ByVal query As GlobalQueryEnum, ByVal ParamArray args() As Object) As IDataReader
                Return Db.RunQuery(query, args)
            End Function

            Public Function ExecuteNonQuery(ByVal query As GlobalNonQueryEnum, ByVal ParamArray args() As Object) As Integer
                Return Db.ExecuteNonQuery(query, args)
            End Function

            ''' <summary>
            ''' First column of the first row, or 0 when there is none.
            ''' </summary>
            Friend Function ReadInteger(ByVal query As GlobalQueryEnum, ByVal ParamArray args() As Object) As Integer
                Using reader As IDataReader = Db.RunQuery(query, args)
                    If reader IsNot Nothing AndAlso reader.Read() Then
                        Return DataReaderHelpers.ReadInt32Value(0, reader)
                    End If
                End Using
                Return 0
            End Function

            Public Sub GetArchiveInformation(ByRef nDocumentCount As Integer, ByRef nPageCount As Integer, ByRef nFolderCount As Integer)
                nDocumentCount = ReadInteger(GlobalQueryEnum.GetInfoDocumentCount)
                nPageCount = ReadInteger(GlobalQueryEnum.GetInfoPageCount)
                nFolderCount = ReadInteger(GlobalQueryEnum.GetInfoFolderCount)
            End Sub

            Public Overrides Function ToString() As String
                Return Db.ToString()
            End Function
        End Class

        ''' <summary>
        ''' One hit of an archive search.
        ''' </summary>
        Public Class SearchResult
        End Class

    End Class

End Namespace
