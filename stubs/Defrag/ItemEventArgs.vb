''' <summary>
''' Stands in for the defragmentation engine's event data: a partition's task begins or ends.
''' </summary>
Public Class ItemEventArgs
    Inherits EventArgs

    Public Sub New(cluster As RunResult)
        Me.Cluster = cluster
    End Sub

    Public ReadOnly Property Cluster As RunResult

End Class
