' Stands in for the hardware-monitor library's computer: reads this machine's processor load (/proc/stat), memory use
' (/proc/meminfo) and the temperatures, fans, voltages, currents and power of /sys/class/hwmon and /sys/class/thermal
' into a ReportData, keeping each reading's minimum and maximum across reads. Feed it other readings by giving it a
' folder laid out like / (with proc/ and sys/class/ under it).
Imports System.Text.RegularExpressions

Public Class SensorReader

    Private Shared ReadOnly HwmonKinds As New Dictionary(Of String, Tuple(Of ItemFlags, Single)) From {
        {"temp", Tuple.Create(ItemFlags.Temperature, 1000.0!)}, {"fan", Tuple.Create(ItemFlags.FanSpeed, 1.0!)},
        {"in", Tuple.Create(ItemFlags.Voltage, 1000.0!)}, {"curr", Tuple.Create(ItemFlags.Current, 1000.0!)},
        {"power", Tuple.Create(ItemFlags.Power, 1000000.0!)}}

    Private ReadOnly root As String
    Private ReadOnly items As New Dictionary(Of String, ReportItem)
    Private ReadOnly lastTicks As New Dictionary(Of String, Long())

    Public Sub New(Optional root As String = "")
        Me.root = root
    End Sub

    Public Function Read() As ReportData
        Dim sections As New List(Of ReportSection)
        sections.Add(New ReportSection("Processor", ReadLoad().ToArray()))
        sections.Add(New ReportSection("Memory", ReadMemory().ToArray()))
        For Each chipDir In Folders("/sys/class/hwmon", "*")
            Dim chip = If(ReadText(Path.Combine(chipDir, "name")), Path.GetFileName(chipDir))
            sections.Add(New ReportSection(chip, ReadHwmon(chipDir).ToArray()))
        Next
        sections.Add(New ReportSection("Thermal Zones", Folders("/sys/class/thermal", "thermal_zone*").
            Select(Function(zone) Reading(zone, If(ReadText(Path.Combine(zone, "type")), Path.GetFileName(zone)),
                                          ItemFlags.Temperature, ReadNumber(Path.Combine(zone, "temp")) / 1000)).
            Where(Function(item) item IsNot Nothing).ToArray()))
        Return New ReportData(sections.Where(Function(s) s.GetItems().Length > 0).ToArray())
    End Function

    ' Load of each processor line of /proc/stat since the last read (since start at the first read).
    Private Iterator Function ReadLoad() As IEnumerable(Of ReportItem)
        Dim text = ReadText(root & "/proc/stat")
        If text Is Nothing Then Return
        For Each line In text.Split(ControlChars.Lf).Where(Function(l) l.StartsWith("cpu"))
            Dim fields = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim ticks = fields.Skip(1).Select(Function(v) Long.Parse(v)).ToArray()
            Dim idle = ticks(3) + If(ticks.Length > 4, ticks(4), 0)
            Dim total = ticks.Take(8).Sum()
            Dim last As Long() = Nothing
            If Not lastTicks.TryGetValue(fields(0), last) Then last = {0, 0}
            lastTicks(fields(0)) = {idle, total}
            Dim name = If(fields(0) = "cpu", "CPU Total", "CPU Core #" & (CInt(fields(0).Substring(3)) + 1))
            Dim load = If(total = last(1), items(fields(0)).GetValue(), CSng(100 * (1 - (idle - last(0)) / (total - last(1)))))
            Yield Reading(fields(0), name, ItemFlags.Load, load)
        Next
    End Function

    Private Iterator Function ReadMemory() As IEnumerable(Of ReportItem)
        Dim text = ReadText(root & "/proc/meminfo")
        If text Is Nothing Then Return
        Dim kb = text.Split(ControlChars.Lf).Select(Function(l) l.Split(":"c)).Where(Function(p) p.Length = 2).
            ToDictionary(Function(p) p(0), Function(p) CSng(Val(p(1))))
        If Not kb.ContainsKey("MemTotal") OrElse Not kb.ContainsKey("MemAvailable") Then Return
        Dim used = kb("MemTotal") - kb("MemAvailable")
        Yield Reading("mem", "Memory", ItemFlags.Load, 100 * used / kb("MemTotal"))
        Yield Reading("memused", "Used Memory", ItemFlags.Data, used / 1048576)
        Yield Reading("memfree", "Available Memory", ItemFlags.Data, kb("MemAvailable") / 1048576)
    End Function

    Private Iterator Function ReadHwmon(dir As String) As IEnumerable(Of ReportItem)
        For Each file In Directory.GetFiles(dir, "*_input").OrderBy(Function(f) f, StringComparer.Ordinal)
            Dim m = Regex.Match(Path.GetFileName(file), "^([a-z]+)\d+_input$")
            If Not m.Success OrElse Not HwmonKinds.ContainsKey(m.Groups(1).Value) Then Continue For
            Dim kind = HwmonKinds(m.Groups(1).Value)
            Dim label = If(ReadText(file.Replace("_input", "_label")), Path.GetFileName(file).Replace("_input", ""))
            Dim item = Reading(file, label, kind.Item1, ReadNumber(file) / kind.Item2)
            If item IsNot Nothing Then Yield item
        Next
    End Function

    ' The reading kept under that key, taking the new value (Nothing when the value could not be read).
    Private Function Reading(key As String, name As String, kind As ItemFlags, value As Single?) As ReportItem
        If Not value.HasValue Then Return Nothing
        Dim item As ReportItem = Nothing
        If items.TryGetValue(key, item) Then
            item.Update(value.Value)
        Else
            item = New ReportItem(name, kind, value.Value)
            items(key) = item
        End If
        Return item
    End Function

    Private Function Folders(dir As String, pattern As String) As IEnumerable(Of String)
        dir = root & dir
        If Not Directory.Exists(dir) Then Return New String() {}
        Return Directory.GetDirectories(dir, pattern).OrderBy(Function(d) d, StringComparer.Ordinal)
    End Function

    Private Function ReadText(file As String) As String
        Try
            Return If(IO.File.Exists(file), IO.File.ReadAllText(file).Trim(), Nothing)
        Catch ex As IOException
            Return Nothing
        End Try
    End Function

    Private Function ReadNumber(file As String) As Single?
        Dim text = ReadText(file)
        Dim number As Single
        If text IsNot Nothing AndAlso Single.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number) Then Return number
        Return Nothing
    End Function

End Class
