''' <summary>
''' A details list view that holds controls in its cells (check boxes, labels, buttons, progress bars),
''' kept over the cell they were put in as the columns and the view change.
''' </summary>
Public Class ItemListView
    Inherits ListView

    Private ReadOnly _embedded As New Dictionary(Of Point, Control)

    Public Property HighlightBackColor As Color = SystemColors.Highlight
    Public Property HighlightForeColor As Color = SystemColors.HighlightText
    Public Property HighlightTextColor As Color = SystemColors.HighlightText
    Public Property ThemeBackColor As Color = SystemColors.Control
    Public Property TextColor As Color = SystemColors.WindowText
    Public Property OneClickUnCheckOtherItems As Integer

    Public Sub New()
        View = View.Details
    End Sub

    ''' <summary>Puts a control into the cell of that column and row (replacing the one there).</summary>
    Public Sub SetEmbeddedControl(ctrl As Control, column As Integer, row As Integer)
        Dim cell As New Point(column, row)
        Dim old As Control = Nothing
        If _embedded.TryGetValue(cell, old) AndAlso old IsNot ctrl Then Controls.Remove(old)
        _embedded(cell) = ctrl
        If SmallImageList Is Nothing Then SmallImageList = New ImageList With {.ImageSize = New Size(1, 22)}
        Controls.Add(ctrl)
        PlaceControls()
    End Sub

    ''' <summary>The control in the cell of that column and row, or Nothing.</summary>
    Public Function GetEmbeddedControl(column As Integer, row As Integer) As Control
        Dim ctrl As Control = Nothing
        _embedded.TryGetValue(New Point(column, row), ctrl)
        Return ctrl
    End Function

    Private Sub PlaceControls()
        If _embedded Is Nothing Then Return
        For Each pair In _embedded
            Dim ctrl = pair.Value
            Dim row = pair.Key.Y
            Dim column = pair.Key.X
            If row >= Items.Count OrElse column >= Columns.Count Then
                ctrl.Visible = False
                Continue For
            End If
            Dim rowBounds = Items(row).Bounds
            Dim x = rowBounds.X
            For i = 0 To column - 1
                x += Columns(i).Width
            Next
            ctrl.Bounds = New Rectangle(x + 1, rowBounds.Y + 1, Math.Max(Columns(column).Width - 2, 0), Math.Max(rowBounds.Height - 2, 0))
            ctrl.Visible = True
        Next
    End Sub

    Protected Overrides Sub OnColumnWidthChanged(e As ColumnWidthChangedEventArgs)
        MyBase.OnColumnWidthChanged(e)
        PlaceControls()
    End Sub

    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        PlaceControls()
    End Sub

End Class
