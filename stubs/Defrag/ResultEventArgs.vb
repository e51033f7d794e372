''' <summary>
''' Stands in for the defragmentation engine's event data: the engine starts on the clusters from this one.
''' </summary>
Public Class ResultEventArgs
    Inherits EventArgs

    Public Sub New(cluster As Long)
        Me.Cluster = cluster
    End Sub

    Public ReadOnly Property Cluster As Long

End Class
