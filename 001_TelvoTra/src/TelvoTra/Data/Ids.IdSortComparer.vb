Imports System.Windows.Forms

Namespace TelvoTra.Data
    Partial Public Class Ids
        Partial Private NotInheritable Class IdSortComparer
            ''' <summary>Descending sorts largest first; Ascending and None sort smallest first.</summary>
            Private Sub SetSortOrder(ByVal sortOrder As SortOrder)
                m_bDescending = (sortOrder = SortOrder.Descending)
            End Sub
        End Class
    End Class
End Namespace
