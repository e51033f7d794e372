''' <summary>
''' Stands in for the defragmentation engine's event data: a partition's task begins or ends.
''' </summary>
Public Class ItemEventArgs
    Inherits EventArgs

    Public Sub New(task As RunResult)
        Me.Task = task
    End Sub

    Public ReadOnly Property Task As RunResult

End Class
