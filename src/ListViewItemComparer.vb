''' <summary>Sorts a ListView's items by the text of one column, in the ListView's Sorting order.</summary>
Public Class ListViewItemComparer
    Implements IComparer

    ''' <summary>
    ''' Index of the compared column; a row with fewer cells counts as "" in it.
    ''' </summary>
    Private ReadOnly Column As Integer

    Public Sub New(ColumnIndex As Integer)
        Column = ColumnIndex
    End Sub

    Public Function Compare(X As Object, Y As Object) As Integer Implements IComparer.Compare
        Dim ItemX As ListViewItem = CType(X, ListViewItem), ItemY As ListViewItem = CType(Y, ListViewItem)
        ' Ordinal comparison goes by character code, so "Z" sorts before "a" and "10" before "9".
        Dim Result As Integer = String.CompareOrdinal(ColumnText(ItemX), ColumnText(ItemY))
        ' The sign flips when the first item's list sorts descending; an item in no list sorts
        ' ascending.
        Return If(ItemX.ListView IsNot Nothing AndAlso ItemX.ListView.Sorting = SortOrder.Descending, -Result, Result)
    End Function

    Private Function ColumnText(Item As ListViewItem) As String
        Return If(Column < Item.SubItems.Count, Item.SubItems(Column).Text, "")
    End Function
End Class
