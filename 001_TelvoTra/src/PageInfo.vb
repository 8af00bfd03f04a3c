''' <summary>
''' One page of a PDF, known by its number from 1. Pages sort by number, so PageSelection selects
''' the lowest.
''' </summary>
Friend NotInheritable Class PageInfo
    Implements IComparable(Of PageInfo)

    Private ReadOnly m_Number As Integer

    Public Sub New(ByVal number As Integer)
        m_Number = number
    End Sub

    Public Function GetNumber() As Integer
        Return m_Number
    End Function

    Public Function CompareTo(ByVal other As PageInfo) As Integer Implements IComparable(Of PageInfo).CompareTo
        Return m_Number.CompareTo(other.GetNumber())
    End Function

End Class
