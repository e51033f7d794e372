' Stands in for the usage-reporting service's feature statistics: Track records the feature in the log and sends nothing.
Public NotInheritable Class UsageStatistics

    Public Shared Sub Track(feature As String)
        UsageLog.Write("feature " & feature)
    End Sub

End Class
