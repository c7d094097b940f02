' A BindingList that a bound grid can sort. ApplySortCore reorders the underlying items in place,
' records the sort property and direction, and raises a single Reset. RemoveSortCore only clears
' that record, and the items keep their sorted order.
Imports System.ComponentModel

Namespace Services.UtilityServices.Grid

    ''' <summary>A binding list that a grid can sort by clicking a column header.</summary>
    Public Class SortableBindingList(Of T)
        Inherits BindingList(Of T)

        Private _isSorted As Boolean
        Private _sortDirection As ListSortDirection
        Private _sortProperty As PropertyDescriptor

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>Wraps the list: edits through the binding list change it.</summary>
        Public Sub New(list As IList(Of T))
            MyBase.New(list)
        End Sub

        Protected Overrides ReadOnly Property SupportsSortingCore As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property IsSortedCore As Boolean
            Get
                Return _isSorted
            End Get
        End Property

        Protected Overrides ReadOnly Property SortDirectionCore As ListSortDirection
            Get
                Return _sortDirection
            End Get
        End Property

        Protected Overrides ReadOnly Property SortPropertyCore As PropertyDescriptor
            Get
                Return _sortProperty
            End Get
        End Property

        ''' <summary>Sorts the items by the property's values (Nothing first), keeping equal items in order.</summary>
        Protected Overrides Sub ApplySortCore(prop As PropertyDescriptor, direction As ListSortDirection)
            ' Each key is read once, and the original position is kept as a tie-breaker, so the
            ' result is stable even though List.Sort is not.
            Dim keyed = Items.Select(Function(item, index) New With {.Item = item, .Key = prop.GetValue(item), .Index = index}).ToList()
            ' Nothing sorts before any value. IComparable keys compare natively, so Integer keys
            ' 10, Nothing, 2 sort ascending to Nothing, 2, 10. Other keys compare by their text in
            ' the current culture.
            Dim comparer As Comparison(Of Object) =
                Function(a, b)
                    If a Is Nothing AndAlso b Is Nothing Then Return 0
                    If a Is Nothing Then Return -1
                    If b Is Nothing Then Return 1
                    If TypeOf a Is IComparable Then Return DirectCast(a, IComparable).CompareTo(b)
                    Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
                End Function
            keyed.Sort(Function(x, y)
                           Dim c As Integer = comparer(x.Key, y.Key)
                           ' Only the key comparison is negated, so with Descending, equal keys
                           ' still keep their original order (index 0 before index 1).
                           If direction = ListSortDirection.Descending Then c = -c
                           Return If(c <> 0, c, x.Index.CompareTo(y.Index))
                       End Function)
            ' Per-item change events are switched off during the write-back, and the Finally
            ' restores the earlier setting even if a write throws.
            Dim raise As Boolean = RaiseListChangedEvents
            RaiseListChangedEvents = False
            Try
                For i As Integer = 0 To keyed.Count - 1
                    ' A list wrapped through the constructor is reordered as well.
                    Items(i) = keyed(i).Item
                Next
            Finally
                RaiseListChangedEvents = raise
            End Try
            ' The sort state is stored before the Reset is raised, so handlers see the new
            ' property and direction.
            _sortProperty = prop
            _sortDirection = direction
            _isSorted = True
            OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        Protected Overrides Sub RemoveSortCore()
            _isSorted = False
            _sortProperty = Nothing
        End Sub
    End Class

End Namespace
