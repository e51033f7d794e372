''' <summary>
''' Removes the selected rows of a ListView, then selects and scrolls to a remaining row and gives
''' the list focus.
''' </summary>
Public Class ListViewHelper 'Список. Кнопка Удалить 
    Public Shared Sub RemoveSelectedItems(ByVal listwiev As System.Windows.Forms.ListView)
        If listwiev.SelectedItems.Count > 0 Then
            Dim j As Short = listwiev.SelectedItems(0).Index
            For Each item As System.Windows.Forms.ListViewItem In listwiev.SelectedItems
                item.Remove()
            Next
            If listwiev.Items.Count > 0 Then
                ' The row at the first removed index is chosen, or row 0 when that index equals
                ' the new count: five rows with rows 3 and 4 selected leave three rows, so row 0
                ' is chosen.
                If j <> listwiev.Items.Count Then
                    listwiev.Items(j).EnsureVisible()
                    listwiev.Items(j).Selected = True
                Else
                    listwiev.Items(0).EnsureVisible()
                    listwiev.Items(0).Selected = True
                End If
            End If
            listwiev.Focus()
        End If
    End Sub
End Class
