Imports DevExpress.XtraEditors

''' <summary>
''' A group of an item list page, shown in one row: its check box chooses it, its OK button takes its items from the
''' source again, its cancel button lets it go; the detail label counts its items and the row control shows the share
''' of them whose tweak is on. Each item taken (and the emptying before) is reported through ItemsUpdated.
''' </summary>
Public Class ItemGroup(Of T)

    Private ReadOnly _checkBox As CheckEditor
    Private ReadOnly _detailLabel As Label
    Private ReadOnly _source As ItemSource
    Private ReadOnly _buttons As SimpleButton()

    Public Event ItemsUpdated(sender As Object, item As T)

    Public Property Tag As Object

    Public ReadOnly Property RowControl As New ProgressBarControl()

    Public ReadOnly Property Items As New List(Of T)

    Public Sub New(checkBox As CheckEditor, cancelButton As SimpleButton, detailLabel As Label, source As ItemSource, okButton As SimpleButton, theme As String)
        _checkBox = checkBox
        _detailLabel = detailLabel
        _source = source
        _buttons = New SimpleButton() {cancelButton, okButton}
        AddHandler checkBox.CheckedChanged, Sub() Load()
        AddHandler okButton.Click, Sub() Load()
        AddHandler cancelButton.Click, Sub() checkBox.Checked = False
    End Sub

    ''' <summary>Empties the group, then takes its items from the source if it is chosen.</summary>
    Public Sub Load()
        Items.Clear()
        RaiseEvent ItemsUpdated(Me, Nothing)
        For Each b In _buttons
            b.Enabled = _checkBox.Checked
        Next
        If _checkBox.Checked Then
            For Each item As T In _source.GetItems()
                Items.Add(item)
                RaiseEvent ItemsUpdated(Me, item)
            Next
        End If
        _detailLabel.Text = String.Format("{0} items", Items.Count)
        UpdateRow()
    End Sub

    Public Sub UpdateRow()
        Dim tweaked = Items.Where(Function(i) DirectCast(i, Interfaces.IBooleanTweaker).Value).Count()
        RowControl.Position = If(Items.Count = 0, 0, tweaked * 100 \ Items.Count)
    End Sub

End Class
