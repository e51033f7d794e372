''' <summary>
''' The results of a defragmenter run: each finished task with its drive, its job and how full the drive is.
''' </summary>
Public Class ResultsDialog
    Inherits Form

    Public Sub New(results As IEnumerable(Of RunResult))
        Text = "Results"
        Size = New Size(420, 260)
        StartPosition = FormStartPosition.CenterParent
        Dim list As New ListView With {.View = View.Details, .Dock = DockStyle.Fill, .FullRowSelect = True}
        list.Columns.Add("Drive", 140)
        list.Columns.Add("Job", 140)
        list.Columns.Add("Used", 100)
        For Each result In results
            list.Items.Add(New ListViewItem({result.Item, If(result.Task = StatusKind.Idle, "Analysis", "Defragmentation"),
                                             String.Format("{0:0.0}%", result.UsedPercent)}))
        Next
        Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Controls.Add(list)
        Controls.Add(ok)
        AcceptButton = ok
    End Sub

End Class
