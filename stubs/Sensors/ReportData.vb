' Stands in for the hardware-monitor library's report: the devices of this computer with their readings.
Public Class ReportData

    Private ReadOnly sections As ReportSection()

    Public Sub New(ParamArray sections As ReportSection())
        Me.sections = sections
    End Sub

    Public Function GetSections() As ReportSection()
        Return sections
    End Function

End Class
