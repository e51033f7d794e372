''' <summary>
''' Where a group of an item list page takes its items from.
''' </summary>
Public Class ItemSource

    Private ReadOnly _items As IEnumerable

    Public Sub New(items As IEnumerable)
        _items = items
    End Sub

    Public Function GetItems() As IEnumerable
        Return _items
    End Function

End Class
