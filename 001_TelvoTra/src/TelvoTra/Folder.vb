' Models archive folders as objects that carry their own row values and load related data on
' demand. The parent comes from Archive.GetFolder, and subfolders and documents come from the
' provider's GetSubfolders and GetSubDocuments. Each is fetched once and cached, and
' ReloadFromArchive clears the collection caches. A read-only flag blocks changes to Id, Parent,
' Name and Notes. FolderCollection keys folders by Id and matches DocumentCollection, including
' the nested comparer that sorts by up to three keys.
Imports System.Collections.Generic
Imports TelvoTra.Utils

Namespace TelvoTra

    Public Class Folder

        ''' <summary>
        ''' Unlike Document, this flag can be changed after construction through SetReadOnly.
        ''' </summary>
        Private m_bIsReadOnly As Boolean

        Private m_nId As Integer
        Private m_sName As String
        Private m_sIsoDate As String
        Private m_sNotes As String

        Public Property ParentId() As Integer
            Get
                Return m_nParentId
            End Get
            Set(ByVal value As Integer)
                m_nParentId = value
            End Set
        End Property
        ''' <summary>
        ''' The ParentId setter is not checked against the read-only flag and does not clear
        ''' m_oParent, so a parent already read keeps being returned.
        ''' </summary>
        Private m_nParentId As Integer
        Private m_oParent As Folder

        Private m_oParentArchive As Archive

#Region "CTOR"

        Friend Sub New(ByVal archive As Archive, ByVal nId As Integer, ByVal parentId As Integer, ByVal sName As String, ByVal sIsoDate As String, ByVal sNotes As String, ByVal bIsReadOnly As Boolean)

            Initialize(archive, nId, parentId, sName, sIsoDate, sNotes, bIsReadOnly)
        End Sub

#End Region

#Region "Private Region"

        ''' <summary>
        ''' A value of Nothing means not yet fetched. SubFolders and Documents fill these once, and
        ''' Initialize resets them.
        ''' </summary>
        Private m_oFolderCollection As FolderCollection
        Private m_oDocumentCollection As DocumentCollection

        ''' <summary>
        ''' Always queries the provider and replaces the cached subfolders as a side effect of
        ''' counting. SubFolders calls it only while the cache is empty.
        ''' </summary>
        Private Function SubfolderCount() As Integer
            m_oFolderCollection = m_oParentArchive.Provider.GetSubfolders(m_nId)
            Return m_oFolderCollection.Count
        End Function
        ''' <summary>
        ''' Same pattern as SubfolderCount, for the documents directly under this folder's id.
        ''' </summary>
        Private Function DocumentCount() As Integer
            m_oDocumentCollection = m_oParentArchive.Provider.GetSubDocuments(m_nId)
            Return m_oDocumentCollection.Count
        End Function

#End Region

#Region "Properties"

        Friend Function GetArchive() As Archive
            Return m_oParentArchive
        End Function
        ''' <summary>
        ''' Changing Id does not re-key any FolderCollection that already holds this folder.
        ''' Subfolders and documents cached earlier still belong to the old id.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return m_nId
            End Get
            Set(ByVal value As Integer)
                If m_bIsReadOnly Then
                    Throw New System.ApplicationException("Write operations are not allowed in read only mode.")
                End If
                m_nId = value
            End Set
        End Property
        <System.Web.Script.Serialization.ScriptIgnore()> _
        Public Property Parent() As Folder
            Get
                ' Loaded once through the archive by parent id. A Nothing result is fetched again
                ' on the next read. ScriptIgnore keeps JavaScriptSerializer from following it.
                If m_oParent Is Nothing Then
                    m_oParent = m_oParentArchive.GetFolder(m_nParentId)
                End If
                Return m_oParent
            End Get
            Set(ByVal value As Folder)
                If m_bIsReadOnly Then
                    Throw New System.ApplicationException("Write operations are not allowed in read only mode.")
                End If
                ' Only the cached object changes; m_nParentId is not updated.
                m_oParent = value
            End Set
        End Property
        <System.Web.Script.Serialization.ScriptIgnore()> _
        Public ReadOnly Property SubFolders() As FolderCollection
            Get
                ' The first read hits the provider. Later reads return the same collection, even
                ' if the archive changes, until ReloadFromArchive clears it.
                If m_oFolderCollection Is Nothing Then
                    SubfolderCount()
                End If
                Return m_oFolderCollection
            End Get
        End Property
        <System.Web.Script.Serialization.ScriptIgnore()> _
        Public ReadOnly Property Documents() As DocumentCollection
            Get
                ' Same caching as SubFolders: one provider query, then the stored collection.
                If m_oDocumentCollection Is Nothing Then
                    DocumentCount()
                End If
                Return m_oDocumentCollection
            End Get

        End Property
        Public Property Name() As String
            Get
                Return m_sName
            End Get
            Set(ByVal value As String)
                If m_bIsReadOnly Then
                    Throw New System.ApplicationException("Write operations are not allowed in read only mode.")
                End If
                m_sName = value
            End Set
        End Property
        Public Property Notes() As String
            Get
                Return m_sNotes
            End Get
            Set(ByVal value As String)
                If m_bIsReadOnly Then
                    Throw New System.ApplicationException("Write operations are not allowed in read only mode.")
                End If
                m_sNotes = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike Name and Notes, IsoDate can be written while the folder is read-only.
        ''' </summary>
        Public Property IsoDate() As String
            Get
                Return m_sIsoDate
            End Get
            Set(ByVal value As String)
                m_sIsoDate = value
            End Set
        End Property
        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return m_bIsReadOnly
            End Get
        End Property

        Friend Sub SetReadOnly(ByVal value As Boolean)
            m_bIsReadOnly = value
        End Sub

#End Region

#Region "Load"

        Public Shared Function Load(ByVal archive As Archive, ByVal nId As Integer) As Folder
            ' An id of 0 returns Nothing without an archive call.
            If nId = 0 Then
                Return Nothing
            End If
            Return archive.GetFolder(nId)
        End Function

#End Region

#Region "Shared section"

        ''' <summary>
        ''' Only positive ids are reloaded, and a folder the archive does not return keeps its
        ''' current values.
        ''' </summary>
        Friend Sub ReloadFromArchive()
            If m_nId > 0 Then
                Dim folder As Folder = m_oParentArchive.GetFolder(m_nId)
                If Not folder Is Nothing Then
                    ' Initialize also drops the cached subfolders and documents, so the next
                    ' SubFolders or Documents read queries the provider again.
                    Initialize(m_oParentArchive, folder.Id, folder.ParentId, folder.Name, folder.IsoDate, folder.Notes, folder.IsReadOnly)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Resets only the two collection caches. m_oParent is left as is, so a parent already read
        ''' survives a reload even if the parent id changed.
        ''' </summary>
        Private Sub Initialize(ByVal archive As Archive, ByVal id As Integer, ByVal parentId As Integer, ByVal sName As String, ByVal sIsoDate As String, ByVal sNotes As String, ByVal bIsReadOnly As Boolean)
            m_nId = id
            m_oParentArchive = archive
            m_bIsReadOnly = bIsReadOnly
            m_sName = sName
            m_sNotes = sNotes
            m_sIsoDate = sIsoDate
            m_nParentId = parentId
            m_oFolderCollection = Nothing
            m_oDocumentCollection = Nothing
        End Sub

#End Region

    End Class

    Partial Public Class FolderCollection

        ''' <summary>
        ''' Keyed by the folder's Id at the time of Add. A repeated id makes Add throw
        ''' ArgumentException. Contains(item) and Remove(item) match by id, not by instance.
        ''' </summary>
        Private m_Dict As Dictionary(Of Integer, Folder) = New Dictionary(Of Integer, Folder)

        Public Sub Add(ByVal item As Folder)
            m_Dict.Add(item.Id, item)
        End Sub
        Public Sub Clear()
            m_Dict.Clear()
        End Sub
        Public Function Contains(ByVal item As Folder) As Boolean
            Return m_Dict.ContainsKey(item.Id)
        End Function
        Public Function Contains(ByVal nId As Integer) As Boolean
            Return m_Dict.ContainsKey(nId)
        End Function
        Public ReadOnly Property Count() As Integer
            Get
                Return m_Dict.Count
            End Get
        End Property
        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property
        Public Function Remove(ByVal item As Folder) As Boolean
            Return m_Dict.Remove(item.Id)
        End Function
        Public Function Remove(ByVal nId As Integer) As Boolean
            Return m_Dict.Remove(nId)
        End Function
        Public Function ContainsId(ByVal nId As Integer) As Boolean
            Return m_Dict.ContainsKey(nId)
        End Function
        Default Public ReadOnly Property Item(ByVal nId As Integer) As Folder
            Get
                ' Throws KeyNotFoundException for an unknown id, while TryGetValue returns False
                ' instead.
                Return m_Dict(nId)
            End Get
        End Property
        Public ReadOnly Property Ids() As Data.Ids
            Get
                ' Builds a snapshot in dictionary enumeration order and locks it read-only. Later
                ' additions are not seen in it.
                Dim oids As New Data.Ids()
                For Each key As Integer In m_Dict.Keys
                    oids.Add(key)
                Next
                oids.SetReadOnly(True)
                Return oids
            End Get
        End Property
        Public Function TryGetValue(ByVal nId As Integer, ByRef value As Folder) As Boolean
            Return m_Dict.TryGetValue(nId, value)
        End Function

        Public Overrides Function ToString() As String
            ' Joins each folder's ToString with commas and drops the trailing comma, giving an
            ' empty string for no folders.
            ToString = String.Empty
            For i As Integer = 0 To Count - 1
                ToString &= m_Dict.Values.ElementAt(i).ToString() & ","
            Next
            If ToString.Length > 0 Then
                ToString = ToString.Substring(0, ToString.Length - 1)
            End If
        End Function
        Public Function ToArray() As Folder()
            Dim i As Integer = 0
            ' For zero folders this declares array(-1), which is an empty array in VB.
            Dim array(m_Dict.Count - 1) As Folder
            For Each value As Folder In m_Dict.Values
                array(i) = value
                i += 1
            Next
            Return array
        End Function

#Region "Sort by"

        Public Enum SortByEnum
            SortByNothing = 0
            SortById = 1
            SortByName = 2
            SortByDate = 3
        End Enum

        Public Enum SortOrderEnum
            Unspecified = 0
            Ascending = 1
            Descending = 2
        End Enum

        Partial Private NotInheritable Class FolderComparer
            Implements IComparer(Of Folder)

            ''' <summary>
            ''' Three key slots. Each later slot is used only to break ties left by the slots before
            ''' it.
            ''' </summary>
            Private m_SortBy(2) As SortByEnum
            Private m_SortOrder(2) As Integer

            ''' <summary>
            ''' Every slot starts with no key and multiplier 1, so an unset comparer treats all
            ''' folders as equal.
            ''' </summary>
            Public Sub New()
                For i As Integer = 0 To 2
                    m_SortBy(i) = SortByEnum.SortByNothing
                    m_SortOrder(i) = CType(SortOrderEnum.Ascending, Integer)
                Next
            End Sub

            ''' <summary>
            ''' Tries the slots in turn until one gives a nonzero result, which is multiplied by
            ''' that slot's order value. Example: a slot sorting by id with ids 12 and 7 gives 5, so
            ''' y sorts first. A date slot compares only if DateHelper.IsValidDate accepts both
            ''' dates, otherwise it is a tie. Errors are logged and the pair counts as equal.
            ''' </summary>
            Public Function Compare(ByVal x As Folder, ByVal y As Folder) As Integer Implements System.Collections.Generic.IComparer(Of Folder).Compare
                Dim i As Integer = 0
                Dim nRes As Integer = 0
                Try
                    Do While nRes = 0 And i < 3
                        Select Case m_SortBy(i)
                            Case SortByEnum.SortById
                                nRes = x.Id - y.Id
                            Case SortByEnum.SortByName
                                nRes = String.Compare(x.Name, y.Name)
                            Case SortByEnum.SortByDate
                                If DateHelper.IsValidDate(x.IsoDate) And DateHelper.IsValidDate(y.IsoDate) Then
                                    nRes = Integer.Parse(x.IsoDate) - Integer.Parse(y.IsoDate)
                                End If
                            Case Else
                        End Select
                        nRes = nRes * m_SortOrder(i)
                        i += 1
                    Loop
                Catch ex As Exception
                    AppLog2.Log.LogMessage(Log.MessageType.Error, "Could not compare folder {0} to {1} - {2}", x.Id.ToString, y.Id.ToString, ex.ToString)
                End Try
                Return nRes
            End Function
        End Class

        ''' <summary>
        ''' Sorts a copy of the values, not the dictionary, using slot 0 only. SortByNothing leaves
        ''' every pair tied, so the order is whatever the unstable Array.Sort produces. The array is
        ''' returned as a fixed-size ICollection, and the elapsed time is logged.
        ''' </summary>
        Public ReadOnly Property SortedItems(ByVal sortBy As SortByEnum, ByVal sortOrder As SortOrderEnum) As ICollection(Of Folder)
            Get
                Dim nCount As Integer = m_Dict.Count
                Dim items As Folder() = New Folder(nCount - 1) {}
                Dim comparer As FolderComparer = New FolderComparer()
                Dim sw As Stopwatch = Stopwatch.StartNew
                AppLog2.Log.LogMessage(Log.MessageType.Info, "SortedItems: {0}, {1}", sortBy.ToString, sortOrder.ToString)
                If sortBy <> SortByEnum.SortByNothing Then
                    comparer.SetSortBy(0, sortBy)
                End If
                ' The order argument is used only when a key was set.
                If sortBy <> SortByEnum.SortByNothing Then
                    comparer.SetSortOrder(0, sortOrder)
                End If
                AppLog2.Log.LogMessage(Log.MessageType.Info, "Array size: {0}", nCount.ToString)
                m_Dict.Values.CopyTo(items, 0)
                AppLog2.Log.LogMessage(Log.MessageType.Info, "Items copied, lenght: {0}", items.Length.ToString)
                Array.Sort(items, 0, nCount, comparer)
                AppLog2.Log.LogMessage(Log.MessageType.Info, "Items sorted, elapsed ms: {0}", sw.ElapsedMilliseconds.ToString)
                Return items
            End Get
        End Property

#End Region

    End Class

End Namespace
