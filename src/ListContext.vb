''' <summary>
''' Компоненты автозапуска: список (lvMenuPerform), заполняемый ProfileTransferForm.LoadStartup;
''' выбранный компонент переносится в ProfileTransferForm.
''' </summary>
Public Class ListContext
    Inherits UserControl
    Implements IContentPage

    Public ReadOnly lvMenuPerform As New ListView With {.View = View.Details, .Dock = DockStyle.Fill, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
    Private ReadOnly btnMove As New Button With {.Dock = DockStyle.Top}

    Public Sub New()
        For Each caption As String In {"Name", "Path", "Key", "Location"}
            lvMenuPerform.Columns.Add(caption, 220)
        Next
        Controls.Add(lvMenuPerform)
        Controls.Add(btnMove)
        AddHandler btnMove.Click, AddressOf MoveClick
        ' Double-clicking a row does the same as the Move button.
        AddHandler lvMenuPerform.DoubleClick, AddressOf MoveClick
        ApplyLocalization()
    End Sub

    Public Property IsLoading As Boolean Implements IContentPage.IsLoading

    Public Sub LoadContent() Implements IContentPage.LoadContent
        IsLoading = True
        ' The shared field points at this page before loading, so ListRefresher.External_Update
        ' refreshes this page.
        ProfileTransferForm._listContext = Me
        lvMenuPerform.Items.Clear()
        ' The form is made only to fill the list and is disposed as soon as LoadStartup returns.
        Using form As New ProfileTransferForm
            form.LoadStartup(lvMenuPerform)
        End Using
        IsLoading = False
    End Sub

    Public Sub ApplyLocalization() Implements IContentPage.ApplyLocalization
        btnMove.Text = "Move..."
    End Sub

    Private Sub MoveClick(ByVal sender As Object, ByVal e As EventArgs)
        ' With no row selected, the transfer form is not opened.
        If lvMenuPerform.SelectedItems.Count = 0 Then Exit Sub
        ' The field is set again before opening, because any ListContext can take the shared field
        ' after this page has loaded.
        ProfileTransferForm._listContext = Me
        Using form As New ProfileTransferForm
            form.ShowDialog(Me)
        End Using
    End Sub

End Class
