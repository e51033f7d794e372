' Stands in for the hardware-monitor library's device (a chip, the processor, the memory) and its readings.
Public Class ReportSection

    Private ReadOnly name As String
    Private ReadOnly items As ReportItem()

    Public Sub New(name As String, ParamArray items As ReportItem())
        Me.name = name
        Me.items = items
    End Sub

    Public Function GetName() As String
        Return name
    End Function

    Public Function GetItems() As ReportItem()
        Return items
    End Function

End Class
