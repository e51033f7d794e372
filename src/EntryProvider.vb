Imports System.IO

''' <summary>
''' A source of entries on this machine: a group of the optimizer (the running processes of one priority class)
''' or a fixed drive of the disk pages (its name, used space and total size).
''' </summary>
Public Class EntryProvider
    Inherits ProcessEntry

    Private ReadOnly _entries As ProcessEntry()
    Private ReadOnly _usedSpace As Long
    Private ReadOnly _totalSize As Long

    Private Sub New(name As String, entries As ProcessEntry(), usedSpace As Long, totalSize As Long)
        Me.Name = name
        Me.Key = name
        _entries = entries
        _usedSpace = usedSpace
        _totalSize = totalSize
        Usage = entries.Sum(Function(e) e.Usage)
    End Sub

    ''' <summary>The optimizer's groups: this machine's running processes by priority class.</summary>
    Public Shared Function GetEntries() As EntryProvider()
        Return ReadProcesses().GroupBy(Function(e) e.Group).OrderBy(Function(g) g.Key).Select(
            Function(g) New EntryProvider(g.Key, g.ToArray(), 0, 0) With {.Group = "Priority", .State = g.Count().ToString()}).ToArray()
    End Function

    ''' <summary>This machine's running processes, read when they are enumerated.</summary>
    Private Shared Iterator Function ReadProcesses() As IEnumerable(Of ProcessEntry)
        For Each p In Process.GetProcesses()
            Try
                Yield New ProcessEntry With {
                    .Name = p.ProcessName,
                    .Group = p.PriorityClass.ToString(),
                    .Usage = CLng(p.TotalProcessorTime.TotalMilliseconds),
                    .State = String.Format("{0} threads", p.Threads.Count),
                    .Key = p.Id.ToString(),
                    .Description = String.Format("{0} (PID {1}), started {2}", p.ProcessName, p.Id, p.StartTime)}
            Catch ex As Exception
                ' the process has ended or may not be read
            End Try
        Next
    End Function

    ''' <summary>This machine's fixed drives that are ready.</summary>
    Public Shared Function GetDrives() As EntryProvider()
        Return DriveInfo.GetDrives().Where(Function(d) d.DriveType = DriveType.Fixed AndAlso d.IsReady).Select(
            Function(d) New EntryProvider(d.Name, New ProcessEntry() {}, d.TotalSize - d.TotalFreeSpace, d.TotalSize) With {.Group = d.DriveFormat}).ToArray()
    End Function

    ''' <summary>The running processes of this group's priority class, read anew each time they are enumerated.</summary>
    Public Function FindTweaks() As IEnumerable(Of ProcessEntry)
        Return ReadProcesses().Where(Function(e) e.Group = Name)
    End Function

    ''' <summary>The group's name.</summary>
    Public Function GetGroupName() As String
        Return Name
    End Function

    ''' <summary>The processor time of the group's entries, in seconds.</summary>
    Public Function GetUsageSeconds() As String
        Return String.Format("{0:0.0}", Usage / 1000.0)
    End Function

    ''' <summary>The number of the group's entries.</summary>
    Public Function GetEntryCount() As Integer
        Return _entries.Length
    End Function

    Public Function GetName() As String
        Return Name
    End Function

    Public Function GetUsedSpace() As Long
        Return _usedSpace
    End Function

    Public Function GetTotalSize() As Long
        Return _totalSize
    End Function

End Class
