' Stands in for the usage-reporting service's report of a run: Send records it in the log and sends nothing.
Public Class UsageReporter

    Private ReadOnly fields As String()

    Public Sub New(application As String, account As String, version As String, language As String, edition As String, channel As String)
        fields = {application, account, version, language, edition, channel}
    End Sub

    Public Sub Send()
        UsageLog.Write("report " & String.Join(";", fields))
    End Sub

End Class
