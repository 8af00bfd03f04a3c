' Models archive documents and their pages as light handles over an Archive. A Document keeps the
' row values it was built with and fetches its parent folder, page ids, text, barcodes and
' metadata from the archive on demand. A DocumentPage is created fresh on each page access and
' looks up its page id on first use. DocumentCollection keys documents by Id in a dictionary and
' can return them sorted through a nested comparer that tries up to three keys in turn.
Imports System.Collections.Generic
Imports TelvoTra.Utils
Imports ImageHandling

Namespace TelvoTra

    Public Class Document

        Private m_oParentArchive As Archive

        ''' <summary>
        ''' Fixed at construction or reload. In this class it guards only the Parent setter.
        ''' </summary>
        Private m_bIsReadOnly As Boolean
        Private m_sName As String
        Private m_sIsoDate As String
        Private m_nPageCount As Integer
        Private m_sFileExt As String
        Private m_bIsGraphical As Boolean

        ''' <summary>
        ''' Lazy cache of the parent folder. It stays Nothing until Parent is first read and is
        ''' cleared again by Initialize.
        ''' </summary>
        Private m_oParent As Folder

#Region "ID"

        ''' <summary>
        ''' Has no public setter and changes only through Initialize, so the key a
        ''' DocumentCollection stored stays valid.
        ''' </summary>
        Private m_nId As Integer
        Public Property ParentId() As Integer
            Get
                Return m_nParentId
            End Get
            Set(ByVal value As Integer)
                m_nParentId = value
            End Set
        End Property
        ''' <summary>
        ''' Setting ParentId does not clear m_oParent, so a parent already loaded is still returned
        ''' until ReloadFromArchive runs or Parent is set.
        ''' </summary>
        Private m_nParentId As Integer

#End Region

#Region "CTOR"

        ''' <summary>
        ''' Only friend code can create documents, and it goes through the same Initialize that
        ''' ReloadFromArchive uses.
        ''' </summary>
        Friend Sub New(ByVal parentArchive As Archive, ByVal nId As Integer, ByVal parentId As Integer, ByVal sName As String, ByVal sIsoDate As String, ByVal nPageCount As Integer, ByVal bIsGraphical As Boolean, ByVal sFileExt As String, ByVal bIsReadOnly As Boolean)
            Initialize(parentArchive, nId, parentId, sName, sIsoDate, nPageCount, bIsGraphical, sFileExt, bIsReadOnly)
        End Sub

#End Region

#Region "Properties"

        Friend Function GetArchive() As Archive
            Return m_oParentArchive
        End Function
        Public ReadOnly Property Id() As Integer
            Get
                Return m_nId
            End Get
        End Property
        <System.Web.Script.Serialization.ScriptIgnore()> _
        Public Property Parent() As Folder
            Get
                ' Loaded once from the archive by parent id. If GetFolder returns Nothing, the
                ' lookup is tried again on the next read. ScriptIgnore keeps JavaScriptSerializer
                ' from following this link.
                If m_oParent Is Nothing Then
                    m_oParent = m_oParentArchive.GetFolder(m_nParentId)
                End If
                Return m_oParent
            End Get
            Set(ByVal value As Folder)
                If m_bIsReadOnly Then
                    Throw New System.ApplicationException("Write operations are not allowed in read only mode.")
                End If
                ' Only the cached object changes here; m_nParentId keeps its old value.
                m_oParent = value
            End Set

        End Property
        Public Property Name() As String
            Get
                Return m_sName
            End Get
            Set(ByVal value As String)
                m_sName = value
            End Set
        End Property
        Public Property IsoDate() As String
            Get
                Return m_sIsoDate
            End Get
            Set(ByVal value As String)
                m_sIsoDate = value
            End Set
        End Property
        Public ReadOnly Property FileExt() As String
            Get
                Return m_sFileExt
            End Get
        End Property
        Public ReadOnly Property IsGraphical() As Boolean
            Get
                Return m_bIsGraphical
            End Get
        End Property
        Public ReadOnly Property PageCount() As Integer
            Get
                Return m_nPageCount
            End Get
        End Property

        <System.Web.Script.Serialization.ScriptIgnore()> _
        Default Public ReadOnly Property Pages(ByVal nPageNr As Integer) As DocumentPage
            Get
                ' Page numbers are 1-based. With PageCount 3, the values 1 to 3 are accepted and 0
                ' or 4 throw. Each access builds a new DocumentPage, so its cached page id is not
                ' kept between calls.
                If nPageNr > 0 And nPageNr <= m_nPageCount Then
                    Return New DocumentPage(nPageNr, Me)
                Else
                    Throw New ArgumentOutOfRangeException("Page Number")
                End If
            End Get
        End Property

        ''' <summary>
        ''' Changes the count without touching the archive. Later Pages range checks and page loops
        ''' use the new value.
        ''' </summary>
        Friend Sub SetPageCount(ByVal value As Integer)
            m_nPageCount = value
        End Sub

#End Region

#Region "Document level functions"

        ''' <summary>
        ''' Concatenates the page texts in page order with no separator. Zero pages give an empty
        ''' string. Each page costs one page-id lookup and one content fetch.
        ''' </summary>
        Public Function GetContent() As String
            GetContent = String.Empty
            For i As Integer = 1 To PageCount
                GetContent &= Me.Pages(i).GetContent()
            Next
        End Function

        ''' <summary>
        ''' Collects the barcodes of all pages in page order and keeps duplicates.
        ''' </summary>
        Public Function GetBarcodes() As List(Of String)
            Dim ret As List(Of String) = New List(Of String)
            For i As Integer = 1 To PageCount
                ret.AddRange(Me.Pages(i).GetBarcodes())
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Only the first page's metadata is read. With PageCount 0, Pages(1) throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function GetMetaData() As MetaData
            Return Me.Pages(1).GetMetaData()
        End Function

        Public Function GetAssociatedIcon(ByVal size As TelvoTra.Data.IconSizeEnum) As System.Drawing.Image
            ' The icon depends only on the graphical flag and the file extension, not on this
            ' document's id.
            If m_bIsGraphical Then
                Return m_oParentArchive.GetAssociatedIcon(ItemTypeEnum.ItemTypeGraphical, size, m_sFileExt)
            Else
                Return m_oParentArchive.GetAssociatedIcon(ItemTypeEnum.ItemTypeOther, size, m_sFileExt)
            End If
        End Function

        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return m_bIsReadOnly
            End Get
        End Property

#End Region

#Region "Load"

        Public Shared Function Load(ByVal archive As Archive, ByVal nId As Integer) As Document
            ' An id of 0 returns Nothing without asking the archive. Any other id is passed on as
            ' is.
            If nId = 0 Then
                Return Nothing
            End If
            Return archive.GetDocument(nId)
        End Function

#End Region

#Region "Shared Section"

        ''' <summary>
        ''' Clears m_oParent so the next Parent read fetches the folder for the possibly new parent
        ''' id.
        ''' </summary>
        Private Sub Initialize(ByVal parentArchive As Archive, ByVal nId As Integer, ByVal nParentId As Integer, ByVal sName As String, ByVal sIsoDate As String, ByVal nPageCount As Integer, ByVal bIsGraphical As Boolean, ByVal sFileExt As String, ByVal bIsReadOnly As Boolean)
            m_oParentArchive = parentArchive
            m_nId = nId
            m_bIsReadOnly = bIsReadOnly
            m_sName = sName
            m_sIsoDate = sIsoDate
            m_nPageCount = nPageCount
            m_sFileExt = sFileExt
            m_bIsGraphical = bIsGraphical
            m_nParentId = nParentId
            m_oParent = Nothing
        End Sub

        Friend Sub ReloadFromArchive()
            ' Only positive ids are reloaded. If the archive returns Nothing, the current values
            ' stay, and the same archive reference is kept in every case.
            If m_nId > 0 Then
                Dim doc As Document = m_oParentArchive.GetDocument(m_nId)
                If Not doc Is Nothing Then
                    Initialize(m_oParentArchive, doc.Id, doc.ParentId, doc.Name, doc.IsoDate, doc.PageCount, doc.IsGraphical, doc.FileExt, doc.IsReadOnly)
                End If
            End If
        End Sub

#End Region

    End Class

    Partial Public Class DocumentCollection

        ''' <summary>
        ''' Keyed by Document.Id. Add throws ArgumentException on a repeated id, and Contains(item)
        ''' and Remove(item) match by id, not by instance.
        ''' </summary>
        Private m_Dict As Dictionary(Of Integer, Document) = New Dictionary(Of Integer, Document)

        Public Sub Add(ByVal item As Document)
            m_Dict.Add(item.Id, item)
        End Sub
        Public Sub Clear()
            m_Dict.Clear()
        End Sub
        Public Function Contains(ByVal item As Document) As Boolean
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
        Public Function Remove(ByVal item As Document) As Boolean
            Return m_Dict.Remove(item.Id)
        End Function
        Public Function Remove(ByVal nId As Integer) As Boolean
            Return m_Dict.Remove(nId)
        End Function
        Public Function ContainsId(ByVal nId As Integer) As Boolean
            Return m_Dict.ContainsKey(nId)
        End Function
        Default Public ReadOnly Property Item(ByVal nId As Integer) As Document
            Get
                ' Throws KeyNotFoundException for an unknown id; use TryGetValue to avoid that.
                Return m_Dict(nId)
            End Get
        End Property
        Public ReadOnly Property Ids() As Data.Ids
            Get
                ' Builds a locked snapshot in dictionary enumeration order. Later changes to the
                ' collection are not reflected in it.
                Dim oids As New Data.Ids()
                For Each key As Integer In m_Dict.Keys
                    oids.Add(key)
                Next
                oids.SetReadOnly(True)
                Return oids
            End Get
        End Property
        Public Function TryGetValue(ByVal nId As Integer, ByRef value As Document) As Boolean
            Return m_Dict.TryGetValue(nId, value)
        End Function

        Public Overrides Function ToString() As String
            ' Joins each document's ToString with commas and drops the trailing comma. ElementAt
            ' walks the values from the start on each turn.
            ToString = String.Empty
            For i As Integer = 0 To Count - 1
                ToString &= m_Dict.Values.ElementAt(i).ToString() & ","
            Next
            If ToString.Length > 0 Then
                ToString = ToString.Substring(0, ToString.Length - 1)
            End If
        End Function
        Public Function ToArray() As Document()
            Dim i As Integer = 0
            ' With an empty collection this declares array(-1), which VB makes a zero-length
            ' array.
            Dim array(m_Dict.Count - 1) As Document
            For Each value As Document In m_Dict.Values
                array(i) = value
                i += 1
            Next
            Return array
        End Function

#Region "Sort by"

        ''' <summary>
        ''' Key 0 leaves a comparison slot at 0, so that slot never decides an order.
        ''' </summary>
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

        Partial Private NotInheritable Class DocumentComparer
            Implements IComparer(Of Document)

            ''' <summary>
            ''' Three key slots. Slot i is used only when all earlier slots compared as equal.
            ''' </summary>
            Private m_SortBy(2) As SortByEnum
            Private m_SortOrder(2) As Integer

            ''' <summary>
            ''' By default every slot has no key and multiplier 1, so a fresh comparer reports every
            ''' pair as equal.
            ''' </summary>
            Public Sub New()
                For i As Integer = 0 To 2
                    m_SortBy(i) = SortByEnum.SortByNothing
                    m_SortOrder(i) = CType(SortOrderEnum.Ascending, Integer)
                Next
            End Sub

            ''' <summary>
            ''' Tries the slots in turn until one gives a nonzero result, which is multiplied by
            ''' that slot's order value. Example: slot 0 by name and slot 1 by id; "A" against "A"
            ''' ties, then ids 4 and 9 give -5, so x sorts first. A date slot compares only when
            ''' both dates pass DateHelper.IsValidDate; otherwise it counts as a tie. On an
            ''' exception, the error is logged and the 0 reached so far is returned.
            ''' </summary>
            Public Function Compare(ByVal x As Document, ByVal y As Document) As Integer Implements System.Collections.Generic.IComparer(Of Document).Compare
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
                    AppLog2.Log.LogMessage(Log.MessageType.Error, "Could not compare document {0} to {1} - {2}", x.Id.ToString, y.Id.ToString, ex.ToString)
                End Try
                Return nRes
            End Function
        End Class

        ''' <summary>
        ''' Copies the dictionary values into a new array and sorts that, so the collection itself
        ''' is not reordered. Only slot 0 is set, and with SortByNothing every pair ties, leaving
        ''' the order to Array.Sort, which is not stable. The array is returned as a fixed-size
        ''' ICollection.
        ''' </summary>
        Public ReadOnly Property SortedItems(ByVal sortBy As SortByEnum, ByVal sortOrder As SortOrderEnum) As ICollection(Of Document)
            Get
                Dim nCount As Integer = m_Dict.Count
                Dim items As Document() = New Document(nCount - 1) {}
                Dim comparer As DocumentComparer = New DocumentComparer()
                Dim sw As Stopwatch = Stopwatch.StartNew
                AppLog2.Log.LogMessage(Log.MessageType.Info, "SortedItems: {0}, {1}", sortBy.ToString, sortOrder.ToString)
                If sortBy <> SortByEnum.SortByNothing Then
                    comparer.SetSortBy(0, sortBy)
                End If
                ' The order is applied only together with a key, so with SortByNothing the
                ' sortOrder argument has no effect.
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

#Region "Pages"

    ''' <summary>
    ''' A page handle that holds only its page number and owning document. All content comes from
    ''' the archive through PageId.
    ''' </summary>
    Public Class DocumentPage

        Private m_nPageNr As Integer
        Private m_nPageId As Integer
        Private m_nPageLength As Integer
        Private m_oDoc As Document
        Private m_img As ImageInformation

        Friend Sub New(ByVal pageNumber As Integer, ByVal oDoc As Document)
            m_oDoc = oDoc
            m_nPageNr = pageNumber
            m_nPageId = 0
            m_nPageLength = 0
            m_img = Nothing
        End Sub

        Public ReadOnly Property PageId() As Integer
            Get
                ' A value of 0 means the id has not been looked up yet. If the archive returns 0,
                ' it is asked again on each read.
                If m_nPageId = 0 Then
                    m_nPageId = m_oDoc.GetArchive().GetPageId(m_oDoc.Id, m_nPageNr)
                End If
                Return m_nPageId
            End Get
        End Property

        Public ReadOnly Property DiskSize() As Integer
            Get
                Return m_nPageLength
            End Get
        End Property

        Public Function GetContent() As String
            ' Reading PageId here also triggers the page-id lookup on the first call.
            Return m_oDoc.GetArchive().GetPageContent(PageId)
        End Function

        Public Function GetBarcodes() As List(Of String)
            Return m_oDoc.GetArchive().GetPageBarcodes(PageId)
        End Function

        Public Function GetMetaData() As MetaData
            Return m_oDoc.GetArchive().GetPageMetaData(PageId)
        End Function

    End Class

#End Region

End Namespace
