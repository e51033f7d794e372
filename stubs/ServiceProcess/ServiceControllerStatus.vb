' Stands in for System.ServiceProcess.ServiceControllerStatus (the Windows service manager's service states).
Namespace System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending = 2
        StopPending = 3
        Running = 4
        ContinuePending = 5
        PausePending = 6
        Paused = 7
    End Enum

End Namespace
