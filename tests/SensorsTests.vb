Public Class SensorsTests

    ' The name a reading row shows (its last label); its value boxes are formatted by hidden strings.
    Private Shared Function ShownName(row As ReadingRow) As String
        Return row.Controls.OfType(Of Label)().Last().Text
    End Function

    <Fact>
    Public Sub ReadingRowShowsItsReadingAndTakesNewValues()
        Dim data As New ReportData(New ReportSection("coretemp", New ReportItem("Package", ItemFlags.Temperature, 40), New ReportItem("CPU Total", ItemFlags.Load, 25)))
        Using temperature As New ReadingRow(data, 0, 0), load As New ReadingRow(data, 0, 1)
            Assert.Equal("Package", ShownName(temperature))
            Assert.Equal("CPU Total", ShownName(load))

            load.UpdateRow(New ReportData(New ReportSection("Processor", New ReportItem("Package", ItemFlags.Temperature, 41), New ReportItem("CPU Core #1", ItemFlags.Load, 75))))
            Assert.Equal("CPU Core #1", ShownName(load))
        End Using
    End Sub

    <Fact>
    Public Sub GroupedItemPanelRefusesASectionWhileItsCaptionPatternIsHidden()
        ' The section caption is rewritten with String.Replace on a hidden pattern, which is empty here.
        Assert.Throws(Of ArgumentException)(Function() New GroupedItemPanel(New ReportData(New ReportSection("Memory", New ReportItem("Memory", ItemFlags.Load, 60)))))
    End Sub

End Class
