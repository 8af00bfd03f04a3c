Namespace TelvoTra

    Partial Public Class DocumentCollection

        Partial Private NotInheritable Class DocumentComparer

            Public Sub SetSortBy(ByVal nSlot As Integer, ByVal sortBy As SortByEnum)
                m_SortBy(nSlot) = sortBy
            End Sub

            ''' <summary>
            ''' The slot's result is multiplied by this factor: -1 turns it round for Descending.
            ''' </summary>
            Public Sub SetSortOrder(ByVal nSlot As Integer, ByVal sortOrder As SortOrderEnum)
                m_SortOrder(nSlot) = If(sortOrder = SortOrderEnum.Descending, -1, 1)
            End Sub

        End Class

    End Class

End Namespace
