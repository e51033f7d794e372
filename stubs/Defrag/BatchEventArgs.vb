''' <summary>
''' Stands in for the defragmentation engine's event data: the report of the tasks finished so far.
''' </summary>
Public Class BatchEventArgs
    Inherits EventArgs

    Public Sub New(results As RunResult())
        Me.Results = results
    End Sub

    Public ReadOnly Property Results As RunResult()

End Class
