' Keeps a list of integer ids behind IList(Of Integer). An optional read-only flag makes Add,
' Clear, Remove, RemoveAt and the indexer setter throw, while Insert, Sort and the read members go
' straight to the list. The folder and document collections build their Ids snapshots with this
' class and then lock them through SetReadOnly. Intersect merges two sorted lists in one pass and
' uses the nested comparer to sort them first when their order is not known.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports TelvoTra.Utils

Namespace TelvoTra.Data

    Partial Public Class Ids
        Implements IList(Of Integer)

#Region "Vars"

        ''' <summary>
        ''' Friend code can replace this list through SetItems or get it back through GetItems. Both
        ''' share the list itself, so changes made through it are not checked against m_ReadOnly.
        ''' </summary>
        Private m_Items As List(Of Integer) = New List(Of Integer)
        ''' <summary>
        ''' Can be turned on or off after construction through SetReadOnly.
        ''' </summary>
        Private m_ReadOnly As Boolean

#End Region

#Region "Constructors"

        Sub New()
            Me.New(False)
        End Sub
        Sub New(ByVal bReadOnly As Boolean)
            m_ReadOnly = bReadOnly
            m_Items.Clear()
        End Sub

#End Region

#Region "Internal"

        Friend Function GetItems() As List(Of Integer)
            Return m_Items
        End Function
        Friend Sub SetItems(ByVal items As List(Of Integer))
            m_Items = items
        End Sub
        Friend Sub SetReadOnly(ByVal value As Boolean)
            m_ReadOnly = value
        End Sub

#End Region

#Region "IList"

        Public Sub Add(ByVal item As Integer) Implements System.Collections.Generic.ICollection(Of Integer).Add
            If m_ReadOnly Then
                Throw New Exception("Object is read only!")
            End If
            m_Items.Add(item)
        End Sub
        Public Sub Clear() Implements System.Collections.Generic.ICollection(Of Integer).Clear
            If m_ReadOnly Then
                Throw New Exception("Object is read only!")
            End If
            m_Items.Clear()
        End Sub
        Public Function Contains(ByVal item As Integer) As Boolean Implements System.Collections.Generic.ICollection(Of Integer).Contains
            Return m_Items.Contains(item)
        End Function
        Public Sub CopyTo(ByVal array() As Integer, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of Integer).CopyTo
            m_Items.CopyTo(array, arrayIndex)
        End Sub
        ''' <summary>
        ''' Sorts the list in place and does not look at m_ReadOnly, so a locked snapshot can still
        ''' be reordered.
        ''' </summary>
        Public Sub Sort(ByVal sortOrder As SortOrder)
            m_Items.Sort(New IdSortComparer(sortOrder))
        End Sub
        Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of Integer).Count
            Get
                Return m_Items.Count
            End Get
        End Property
        Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of Integer).IsReadOnly
            Get
                Return m_ReadOnly
            End Get
        End Property
        Public Function Remove(ByVal item As Integer) As Boolean Implements System.Collections.Generic.ICollection(Of Integer).Remove
            If m_ReadOnly Then
                Throw New Exception("Object is read only!")
            End If
            Return m_Items.Remove(item)

        End Function
        Public Function IndexOf(ByVal item As Integer) As Integer Implements System.Collections.Generic.IList(Of Integer).IndexOf
            Return m_Items.IndexOf(item)
        End Function
        ''' <summary>
        ''' No read-only check is made here, unlike the other members that change the list.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal item As Integer) Implements System.Collections.Generic.IList(Of Integer).Insert
            m_Items.Insert(index, item)
        End Sub
        Default Public Property Item(ByVal index As Integer) As Integer Implements System.Collections.Generic.IList(Of Integer).Item
            Get
                Return m_Items.Item(index)
            End Get
            Set(ByVal value As Integer)
                If m_ReadOnly Then
                    Throw New Exception("Object is read only!")
                End If
                m_Items(index) = value
            End Set
        End Property
        Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of Integer).RemoveAt
            If m_ReadOnly Then
                Throw New Exception("Object is read only!")
            End If
            m_Items.RemoveAt(index)
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of Integer) Implements System.Collections.Generic.IEnumerable(Of Integer).GetEnumerator
            Return m_Items.GetEnumerator()
        End Function
        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function

#End Region

#Region "Overrides"

        ''' <summary>
        ''' Joins the ids with commas and drops the trailing comma. For example, [3, 1, 2] gives
        ''' "3,1,2", and an empty list gives an empty string.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim s As String = String.Empty
            For i As Integer = 0 To Count - 1
                s &= Item(i).ToString & ","
            Next
            If s.Length > 0 Then
                s = s.Substring(0, s.Length - 1)
            End If
            Return s
        End Function

#End Region

#Region "Intersect"

        ''' <summary>
        ''' Walks from GetLowerBound to GetUpperBound, so arrays that do not start at 0 are copied
        ''' fully. The result is writable.
        ''' </summary>
        Public Shared Function FromArray(ByVal array() As Integer) As Ids
            Dim oids As New Ids()
            For i As Integer = array.GetLowerBound(0) To array.GetUpperBound(0)
                oids.Add(array(i))
            Next
            Return oids
        End Function

        Public Shared Function Intersect(ByVal a As Ids, ByVal b As Ids) As Ids
            Return Intersect(a, b, SortOrder.None)
        End Function
        ''' <summary>
        ''' Both inputs must already be in the order given, or, with SortOrder.None, both are sorted
        ''' ascending in place, which changes the caller's lists. The result keeps the input order.
        ''' Ascending example: a=[1,3,5,7], b=[3,4,5]. 1&lt;3 moves a; 3=3 adds 3; 5&gt;4 moves b;
        ''' 5=5 adds 5; b runs out, giving [3,5]. Each match uses one element from each side, so
        ''' [2,2] and [2] give [2].
        ''' </summary>
        Public Shared Function Intersect(ByVal a As Ids, ByVal b As Ids, ByVal currentSortOrder As SortOrder) As Ids
            Intersect = New Ids
            Dim bReverse As Boolean = False
            If currentSortOrder = SortOrder.None Then
                ' we need to sort them asc
                a.Sort(SortOrder.Ascending)
                b.Sort(SortOrder.Ascending)
            End If
            ' In descending order the smaller value is the one still ahead, so the pointer moves
            ' are swapped. Example: a=[7,5,3], b=[5,4,3]. 7>5 moves a; 5=5 adds 5; 3<4 moves b;
            ' 3=3 adds 3, giving [5,3].
            If currentSortOrder = SortOrder.Descending Then
                bReverse = True
            End If

            Dim indexA As Integer = 0
            Dim indexB As Integer = 0
            Dim counterA As Integer = a.Count
            Dim counterB As Integer = b.Count
            Do While (indexA < counterA And indexB < counterB)
                If a(indexA) = b(indexB) Then
                    Intersect.Add(a(indexA))
                    indexA += 1
                    indexB += 1
                ElseIf a(indexA) < b(indexB) Then
                    If bReverse Then
                        indexB += 1
                    Else
                        indexA += 1
                    End If
                Else
                    If bReverse Then
                        indexA += 1
                    Else
                        indexB += 1
                    End If
                End If
            Loop
        End Function

#End Region

#Region "Sort"

        Partial Private NotInheritable Class IdSortComparer
            Implements IComparer(Of Integer)

            ''' <summary>
            ''' Set through SetSortOrder when the comparer is constructed. Compare swaps its
            ''' operands when this is true.
            ''' </summary>
            Private m_bDescending As Boolean

            Public Sub New()
                Me.New(SortOrder.Ascending)
            End Sub

            Public Sub New(ByVal sortOrder As SortOrder)
                SetSortOrder(sortOrder)
            End Sub

            ''' <summary>
            ''' The sign of the difference gives the order. For example, Compare(2, 5) gives -3 when
            ''' ascending and 3 when descending.
            ''' </summary>
            Public Function Compare(ByVal x As Integer, ByVal y As Integer) As Integer Implements System.Collections.Generic.IComparer(Of Integer).Compare
                If m_bDescending Then
                    Return y - x
                End If
                Return x - y
            End Function
        End Class

#End Region

    End Class

End Namespace
