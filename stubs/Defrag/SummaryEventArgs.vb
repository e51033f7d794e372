''' <summary>
''' Stands in for the defragmentation engine's event data: the analysis of a partition ended, with its used and total clusters.
''' </summary>
Public Class SummaryEventArgs
    Inherits ItemEventArgs

    Public Sub New(cluster As RunResult, usedClusters As Long, clustersCount As Long)
        MyBase.New(cluster)
        Me.UsedClusters = usedClusters
        Me.ClustersCount = clustersCount
    End Sub

    Public ReadOnly Property UsedClusters As Long

    Public ReadOnly Property ClustersCount As Long

End Class
