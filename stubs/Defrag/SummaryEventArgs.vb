''' <summary>
''' Stands in for the defragmentation engine's event data: the analysis of a partition ended.
''' </summary>
Public Class SummaryEventArgs
    Inherits ItemEventArgs

    Public Sub New(task As RunResult)
        MyBase.New(task)
    End Sub

End Class
