''' <summary>
''' Stands in for the defragmentation engine's event data: the analysis of a partition begins.
''' </summary>
Public Class ClusterEventArgs
    Inherits ItemEventArgs

    Public Sub New(task As RunResult)
        MyBase.New(task)
    End Sub

End Class
