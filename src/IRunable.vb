Namespace Interfaces

    ''' <summary>
    ''' A page whose job can be started from outside it; its version names the job's engine.
    ''' </summary>
    Public Interface IRunable

        ReadOnly Property Version As String

        Sub StartRun()

    End Interface

End Namespace
