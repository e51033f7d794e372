''' <summary>
''' Stands in for the defragmentation engine's task record: a partition, the job to do on it and how full it is (percent).
''' </summary>
Public Class RunResult

    Public Sub New(item As String, task As StatusKind, usedPercent As Double)
        Me.Item = item
        Me.Task = task
        Me.UsedPercent = usedPercent
    End Sub

    Public ReadOnly Property Item As String

    Public ReadOnly Property Task As StatusKind

    Public ReadOnly Property UsedPercent As Double

End Class
