''' <summary>
''' Stands in for the defragmentation engine's event data: the report of the tasks finished so far is made.
''' </summary>
Public Class BatchEventArgs
    Inherits EventArgs

End Class
