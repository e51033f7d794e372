''' <summary>
''' Stands in for the defragmentation engine's event data: a run of clusters was passed, with how many of them are in use.
''' </summary>
Public Class ProgressEventArgs
    Inherits ResultEventArgs

    Public Sub New(cluster As Long, count As Long, usedCount As Long, task As StatusKind)
        MyBase.New(cluster)
        Me.Count = count
        Me.UsedCount = usedCount
        Me.Task = task
    End Sub

    Public ReadOnly Property Count As Long

    Public ReadOnly Property UsedCount As Long

    Public ReadOnly Property Task As StatusKind

End Class
