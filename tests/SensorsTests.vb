Imports DevExpress.XtraEditors

Public Class SensorsTests

    Private Shared Function Find(Of T As Control)(parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each child As Control In parent.Controls
            If TypeOf child Is T Then found.Add(DirectCast(child, T))
            found.AddRange(Find(Of T)(child))
        Next
        Return found
    End Function

    ' The name shown by a reading row (its last label); its value boxes are formatted by hidden strings.
    Private Shared Function ShownName(row As ReadingRow) As String
        Return row.Controls.OfType(Of Label)().Last().Text
    End Function

    Private Shared Function LogLength() As Long
        Return If(File.Exists(ErrorLogger.LogPath), New FileInfo(ErrorLogger.LogPath).Length, 0)
    End Function

    <Fact>
    Public Sub PanelShowsSectionsInColumnsWithARowPerReading()
        Dim logBefore = LogLength()
        Dim data As New ReportData(
            New ReportSection("coretemp", New ReportItem("Package", ItemFlags.Temperature, 40),
                              New ReportItem("Core 0", ItemFlags.Temperature, 38), New ReportItem("fan1", ItemFlags.FanSpeed, 1200)),
            New ReportSection("Processor", New ReportItem("CPU Total", ItemFlags.Load, 25)),
            New ReportSection("Memory", New ReportItem("Memory", ItemFlags.Load, 60)))

        Using panel As New GroupedItemPanel(data)
            panel.Width = 900
            Dim groups = Find(Of GroupControl)(panel)
            groups(0).Parent.PerformLayout()

            Assert.Equal({"coretemp", "Processor", "Memory"}, groups.Select(Function(g) g.Text))
            Assert.Equal({"Package", "Core 0", "fan1"}, Find(Of ReadingRow)(groups(0)).Select(AddressOf ShownName))
            Assert.Equal("CPU Total", ShownName(Find(Of ReadingRow)(groups(1)).Single()))
            ' the tallest section fills the first column, the other two share the second
            Assert.Equal(New Point(0, 0), groups(0).Location)
            Assert.Equal({435, 435}, {groups(1).Left, groups(2).Left})
            Assert.Equal({0, groups(1).Height + 5}, {groups(1).Top, groups(2).Top}.OrderBy(Function(y) y))
        End Using
        ' the rows computed their temperature (both scales) and load values without fault
        Assert.Equal(logBefore, LogLength())
    End Sub

    <Fact>
    Public Sub UpdateSensorsShowsTheNewReadings()
        Using host As New SensorPanelHost(New ReportData(New ReportSection("Processor", New ReportItem("CPU Total", ItemFlags.Load, 25))))
            host.UpdateSensors(New ReportData(New ReportSection("Processor", New ReportItem("CPU Core #1", ItemFlags.Load, 75))))

            Assert.Equal("CPU Core #1", ShownName(Find(Of ReadingRow)(host).Single()))
        End Using
    End Sub

End Class
