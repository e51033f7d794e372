' Stands in for the S.M.A.R.T. reader (see the class below).
Imports System.IO
Imports System.Text.RegularExpressions
Imports HDDObserver.Implementation
Imports Microsoft.Win32

Namespace SystemInformer

    ''' <summary>
    ''' Stands in for the S.M.A.R.T. reader (a device query that cannot be made here). The disks are this machine's block
    ''' devices under /sys/block (name, model, size, serial, driver, mount points); their attribute table is read from a file
    ''' in the text form of "smartctl -A", named by the setting SmartAttributesFile under HKEY_CURRENT_USER\Software\SystemMaintenance
    ''' ("{0}" in it stands for the disk's name). Performance, reliability and temperature are worked out from those attributes.
    ''' </summary>
    Public Class SmartReader

        Private Shared ReadOnly Line As New Regex("^\s*(\d+)\s+(\S+)\s+0x[0-9a-fA-F]+\s+(\d+)\s+(\d+)\s+(\d+)\s+\S+\s+\S+\s+\S+\s+(.*)$")

        Private ReadOnly _disks As String() = Directory.GetDirectories("/sys/block").Where(Function(d) Directory.Exists(Path.Combine(d, "device"))).OrderBy(Function(d) d).ToArray()
        Private _attributes As New List(Of DetailedSmartInfo)
        Private _loaded As Integer = -1

        Public Property HddName As String = ""
        Public Property Model As String = ""
        Public Property Capacity As String = ""
        Public Property Firmware As String = ""
        Public Property SerialNumber As String = ""
        Public Property TransferMode As String = ""
        Public Property DriveLettersStr As String = ""
        Public Property AtaAtapiVersion As String = ""
        Public Property IsBufferSizeSupported As Boolean
        Public Property BufferSize As String = ""
        Public Property WorkTimeReadable As String = ""
        Public Property Features As String = ""
        Public Property Performance As Single
        Public Property Reliability As Single
        Public Property Temperature As Integer
        ''' <summary>Lowest and highest temperature the drive logged, or Nothing when its table has no temperature.</summary>
        Public Property TemperatureRange As Integer()

        Public ReadOnly Property DisksCount As Integer
            Get
                Return _disks.Length
            End Get
        End Property

        ''' <summary>Reads the disk's identity and its attribute table again.</summary>
        Public Sub Refresh(diskId As Integer)
            Dim dir = _disks(diskId), name = Path.GetFileName(dir)
            Model = ReadFirst(dir, "device/model")
            HddName = name & " " & Model
            Capacity = String.Format("{0:0.0} GB", CLng(ReadFirst(dir, "size")) * 512 / 1000000000.0)
            Firmware = ReadFirst(dir, "device/rev", "device/firmware_rev")
            SerialNumber = ReadFirst(dir, "serial", "device/serial")
            TransferMode = If(ReadFirst(dir, "device/uevent").Split(ControlChars.Lf).FirstOrDefault(Function(l) l.StartsWith("DRIVER=")), "DRIVER=").Substring(7)
            DriveLettersStr = String.Join(", ", File.ReadAllLines("/proc/mounts").Select(Function(l) l.Split(" "c)).Where(Function(f) f(0).StartsWith("/dev/" & name)).Select(Function(f) f(1)))
            _attributes = New List(Of DetailedSmartInfo)
            Dim table = CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\SystemMaintenance", "SmartAttributesFile", ""))
            If Not String.IsNullOrEmpty(table) AndAlso File.Exists(String.Format(table, name)) Then
                For Each m In File.ReadAllLines(String.Format(table, name)).Select(Function(l) Line.Match(l)).Where(Function(x) x.Success)
                    Dim value = CInt(m.Groups(3).Value), worst = CInt(m.Groups(4).Value)
                    _attributes.Add(New DetailedSmartInfo With {.ID = CInt(m.Groups(1).Value), .Name = m.Groups(2).Value.Replace("_", " "),
                        .Value = value, .WorstValue = worst, .Threshold = CInt(m.Groups(5).Value), .Raw = m.Groups(6).Value.Trim(),
                        .MaxValue = If(Math.Max(value, worst) <= 100, 100, If(Math.Max(value, worst) <= 200, 200, 253))})
                Next
            End If
            Dim hours = RawNumber(9)
            WorkTimeReadable = If(hours < 0, "", String.Format("{0} d {1} h", hours \ 24, hours Mod 24))
            Features = String.Join(", ", {If(_attributes.Count > 0, "S.M.A.R.T.", ""),
                                          If(ReadFirst(dir, "queue/discard_max_bytes") <> "0", "TRIM", ""),
                                          If(ReadFirst(dir, "queue/rotational") = "1", "Rotational", "")}.Where(Function(f) f <> ""))
            _loaded = diskId
        End Sub

        Public Function GetAttributes(diskId As Integer) As List(Of DetailedSmartInfo)
            If _loaded <> diskId Then Refresh(diskId)
            Return _attributes
        End Function

        ''' <summary>Performance: mean margin of the performance attributes (2, 3, 8); reliability: the smallest margin above
        ''' threshold of any attribute that has one; temperature: the raw value of attribute 194 (or 190).</summary>
        Public Sub ReadHealthStatus(diskId As Integer)
            Dim attrs = GetAttributes(diskId)
            Dim perf = attrs.Where(Function(a) {2, 3, 8}.Contains(a.ID)).ToList()
            Dim rated = attrs.Where(Function(a) a.Threshold > 0).ToList()
            Performance = If(attrs.Count = 0, 0, If(perf.Count = 0, 100, perf.Average(Function(a) Margin(a))))
            Reliability = If(attrs.Count = 0, 0, If(rated.Count = 0, 100, rated.Min(Function(a) Margin(a))))
            Dim temp = attrs.FirstOrDefault(Function(a) a.ID = 194 OrElse a.ID = 190)
            Temperature = CInt(Math.Max(0, RawNumber(If(temp Is Nothing, 0, temp.ID))))
            Dim range = If(temp Is Nothing, Nothing, Regex.Match(temp.Raw, "Min/Max (\d+)/(\d+)"))
            TemperatureRange = If(temp Is Nothing, Nothing, If(range.Success, {CInt(range.Groups(1).Value), CInt(range.Groups(2).Value)}, {Temperature, Temperature}))
        End Sub

        ''' <summary>Milliseconds the disk has spent writing since the system started (/sys/block/NAME/stat).</summary>
        Public Function WriteTime(diskId As Integer) As Single
            Return CSng(ReadFirst(_disks(diskId), "stat").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)(7))
        End Function

        Private Shared Function Margin(a As DetailedSmartInfo) As Single
            Return CSng(Math.Max(0, Math.Min(100, (a.Value - a.Threshold) * 100.0 / Math.Max(1, a.MaxValue - a.Threshold))))
        End Function

        Private Function RawNumber(id As Integer) As Long
            Dim attr = _attributes.FirstOrDefault(Function(a) a.ID = id)
            Dim m = If(attr Is Nothing, Nothing, Regex.Match(attr.Raw, "^\d+"))
            Return If(m IsNot Nothing AndAlso m.Success, CLng(m.Value), -1)
        End Function

        Private Shared Function ReadFirst(dir As String, ParamArray names As String()) As String
            For Each name In names
                If File.Exists(Path.Combine(dir, name)) Then Return File.ReadAllText(Path.Combine(dir, name)).Trim()
            Next
            Return ""
        End Function

    End Class

End Namespace
