''' <summary>
''' Tracks a step count against a maximum, reported as a whole percentage, and a page index against
''' a page total. Setting Maximum restarts the count, and Progress and NextPage each raise their
''' ceiling whenever the counter passes it.
''' </summary>
Public Class ProgressData
    Private _Id As Integer
    Private _PageIndex As Integer
    Private _PageTotal As Integer

    Private nMaximum As Integer = 1
    Private nProgressValue As Integer = 0

    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            _Id = value
        End Set
    End Property

    Public Property PageIndex() As Integer
        Get
            Return _PageIndex
        End Get
        Set(ByVal value As Integer)
            _PageIndex = value
        End Set
    End Property

    Public Property PageTotal() As Integer
        Get
            Return _PageTotal
        End Get
        Set(ByVal value As Integer)
            _PageTotal = value
        End Set
    End Property

    Public ReadOnly Property Percentage() As Integer
        Get
            ' The / operator divides as Double, so 2 of 3 gives 66.67, which CInt rounds to 67;
            ' nMaximum never drops below 1, so there is no division by zero.
            Return CInt(nProgressValue / nMaximum * 100)
        End Get
    End Property

    Public Property Maximum() As Integer
        Get
            Return nMaximum
        End Get
        Set(ByVal Value As Integer)
            ' Zero or negative values keep the old maximum, but the count is reset either way.
            If Value > 0 Then nMaximum = Value
            nProgressValue = 0
        End Set
    End Property

    Public Sub Progress()
        nProgressValue += 1
        If nMaximum < nProgressValue Then
            nMaximum = nProgressValue
        End If
    End Sub

    Public Sub NextPage()
        PageIndex += 1
        If PageTotal < PageIndex Then
            PageTotal = PageIndex
        End If
    End Sub
End Class
