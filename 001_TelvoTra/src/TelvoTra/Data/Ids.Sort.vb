Imports System.Windows.Forms

Namespace TelvoTra.Data

    Partial Public Class Ids

        Partial Private NotInheritable Class IdSortComparer

            ''' <summary>
            ''' Descending sorts from the largest id down; Ascending and None sort upwards.
            ''' </summary>
            Public Sub SetSortOrder(ByVal sortOrder As SortOrder)
                m_bDescending = (sortOrder = SortOrder.Descending)
            End Sub

        End Class

    End Class

End Namespace
