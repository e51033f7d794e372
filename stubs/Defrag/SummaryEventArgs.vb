''' <summary>
''' Stands in for the defragmentation engine's event data: the analysis of a partition ended.
''' </summary>
Public Class SummaryEventArgs
    Inherits ItemEventArgs

    Public Sub New(cluster As RunResult)
        MyBase.New(cluster)
    End Sub

End Class
