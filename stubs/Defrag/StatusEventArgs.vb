''' <summary>
''' Stands in for the defragmentation engine's event data: clusters done so far of the partition's count.
''' </summary>
Public Class StatusEventArgs
    Inherits ResultEventArgs

    Public Sub New(cluster As Long, clustersCount As Long)
        MyBase.New(cluster)
        Me.ClustersCount = clustersCount
    End Sub

    Public ReadOnly Property ClustersCount As Long

End Class
