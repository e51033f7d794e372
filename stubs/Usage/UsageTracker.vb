' Stands in for the usage-reporting service's event counter: Track records the event in the log and sends nothing.
Public NotInheritable Class UsageTracker

    Public Shared Sub Track(eventName As String)
        UsageLog.Write("event " & eventName)
    End Sub

End Class
