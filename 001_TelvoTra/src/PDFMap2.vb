#Region "PDF Coordinates"

Partial Friend NotInheritable Class PdfContentAnalyzer

    Private _initialized As Boolean
    ''' <summary>
    ''' Shared, so it is created once when the class is first used and all analyzers write to it.
    ''' </summary>
    Private Shared m_Log As New TelvoTra.Utils.Log(TelvoTra.Utils.AppLog.GetLogFilePath(StringTable.fpr(1630940377)), RegistryHelper.GetLogLevel(), StringTable.fpr(1630940402))

    Public Sub New()
        Initialize(False)
    End Sub

    Private Structure CoordinateBox
        Public _left As Double
        Public _top As Double
        Public _width As Double
        Public _height As Double
        Public _text As String
    End Structure

End Class 'PdfContentAnalyzer

Friend NotInheritable Class PageSelection

    Private m_Pages As List(Of PageInfo)
    Private m_SelectedPage As PageInfo
    Private m_Index As Integer
    Private m_Label As String

    ''' <summary>
    ''' pages must not be Nothing. The list is sorted in place, so the caller's list is reordered
    ''' too. An empty list leaves no page selected.
    ''' </summary>
    Public Sub New(ByVal pages As List(Of PageInfo), ByVal index As Integer, ByVal label As String)
        SetPages(pages)
        If GetPages().Count > 0 Then
            ' Uses PageInfo's default comparison and throws InvalidOperationException if PageInfo
            ' cannot be compared.
            GetPages().Sort()
            SetSelectedPage(GetPages()(0))
        End If
        SetIndex(index)
        SetLabel(label)
    End Sub

    Public Function GetPages() As List(Of PageInfo)
        Return m_Pages
    End Function

    Public Sub SetPages(ByVal value As List(Of PageInfo))
        m_Pages = value
    End Sub

    Public Function GetSelectedPage() As PageInfo
        Return m_SelectedPage
    End Function

    Public Sub SetSelectedPage(ByVal value As PageInfo)
        m_SelectedPage = value
    End Sub

    Public Function GetIndex() As Integer
        Return m_Index
    End Function

    Public Sub SetIndex(ByVal value As Integer)
        m_Index = value
    End Sub

    Public Function GetLabel() As String
        Return m_Label
    End Function

    Public Sub SetLabel(ByVal value As String)
        m_Label = value
    End Sub

End Class 'PageSelection

#End Region 'PDF Coordinates
