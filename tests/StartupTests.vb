Imports Microsoft.Win32

Public Class StartupTests
    Implements IDisposable

    ' The run keys' names are hidden (empty), so the program's keys are the hives' roots; values get unique names.
    Private ReadOnly name As String = "StartupTest" & Guid.NewGuid().ToString("N")
    ''' <summary>
    ''' The folder is named after the unique value name, so parallel instances do not collide.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), name)

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>
    ''' The tests write values straight into the roots of HKCU and HKLM, so every value starting
    ''' with this instance's name is deleted there.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
        For Each hive In {Registry.CurrentUser, Registry.LocalMachine}
            For Each value In hive.GetValueNames().Where(Function(n) n.StartsWith(name))
                hive.DeleteValue(value)
            Next
        Next
    End Sub

    Private Function Scan() As StartupMonitor
        ' Each call builds a new monitor and runs ScanAll, whose listed entries are then read from
        ' _items.
        Dim monitor As New StartupMonitor()
        monitor.ScanAll()
        Return monitor
    End Function

    <Fact>
    Public Sub ScanAllFlagsEntryWithoutFileAndDropsEntryWhosePathRuleThrows()
        Dim present = Path.Combine(folder, "tool.exe")
        File.WriteAllText(present, "")
        ' An empty value points at no file, so its entry is flagged in the status column and the
        ' publisher column.
        Registry.CurrentUser.SetValue(name & "missing", "")
        Registry.CurrentUser.SetValue(name & "present", present)

        Dim items = Scan()._items
        Dim missing = items.Where(Function(i) i.Text = name & "missing").ToList()
        Assert.NotEmpty(missing)
        Assert.All(missing, Sub(i) Assert.Equal("Отсутствует", i.SubItems(2).Text))
        Assert.All(missing, Sub(i) Assert.Equal("Неизвестная фирма", i.SubItems(4).Text))
        ' InstallPathFinder.ResolveInstallPath throws on any non-empty path (its hidden pattern is empty): the entry is left out.
        Assert.DoesNotContain(items, Function(i) i.Text = name & "present")
    End Sub

    <Fact>
    Public Sub ProcessItemRemovesRegistryEntry()
        Registry.LocalMachine.SetValue(name, "")
        Dim monitor = Scan()
        ' RemoveItem deletes the entry's registry value.
        monitor.RemoveItem(monitor._items.First(Function(i) i.Text = name))
        Assert.Null(Registry.LocalMachine.GetValue(name))
    End Sub

    <Fact>
    Public Sub MoveItemTakesRegistryEntryFromItsPlace()
        Registry.LocalMachine.SetValue(name, "")
        Dim monitor = Scan()
        Dim item = monitor._items.First(Function(i) i.Text = name)
        ' MoveItem, called with the item's current checked state, still takes the value out of
        ' HKLM.
        monitor.MoveItem(item, item.Checked)
        Assert.Null(Registry.LocalMachine.GetValue(name))
    End Sub

    <Fact>
    Public Sub ExportReportCannotWriteItsFileNamedByTheStartupFolderAlone()
        ' The report's file name is hidden (empty): its path is the program's folder itself.
        Assert.Throws(Of UnauthorizedAccessException)(Sub() Call New StartupMonitor().ExportReport())
    End Sub

    <Fact>
    Public Sub ShortcutFileWritesAndReadsTarget()
        Dim link = Path.Combine(folder, "tool.lnk")
        Dim shortcut As New ShortcutFile(link)
        ' A target with non-ASCII characters must survive being saved to the .lnk file and read
        ' back through CommandLine.
        shortcut.SetTargetPath("C:\Program Files\Tööl\tool.exe")
        shortcut.Save()
        Assert.Equal("C:\Program Files\Tööl\tool.exe", New ShortcutFile(link).CommandLine())
    End Sub

    <Fact>
    Public Sub StartupRegistryRoundTrip()
        ' Each call is read back to show that enabling and disabling both reach the registry.
        StartupRegistry.SetStartupEnabled(name, True)
        Assert.True(StartupRegistry.IsStartupEnabled(name))
        StartupRegistry.SetStartupEnabled(name, False)
        Assert.False(StartupRegistry.IsStartupEnabled(name))
    End Sub

    <Fact>
    Public Sub MovingComponentMovesFolderAndWritesNewPlace()
        Dim source = Path.Combine(folder, "component")
        Directory.CreateDirectory(source)
        File.WriteAllText(Path.Combine(source, "a.txt"), "a")
        ' The target ends with a separator, and the registry value must equal this exact string,
        ' separator included.
        Dim target = Path.Combine(folder, "moved") & Path.DirectorySeparatorChar
        ' A new shared ListContext is assigned before each form is built, so the tests do not
        ' share one.
        ProfileTransferForm._listContext = New ListContext()
        Using form As New ProfileTransferForm()
            ' The files are moved to the target, the source folder is deleted, and the new place
            ' is written to HKCU under the value name.
            form.MovingComponent("", "", name, source, target)
        End Using
        Assert.Equal("a", File.ReadAllText(Path.Combine(target, "a.txt")))
        Assert.False(Directory.Exists(source))
        Assert.Equal(target, Registry.CurrentUser.GetValue(name))
    End Sub

    <Fact>
    Public Sub MovingComponentToPlaceThatCannotBeMadeKeepsFolderAndEntry()
        Dim source = Path.Combine(folder, "component")
        Directory.CreateDirectory(source)
        File.WriteAllText(Path.Combine(source, "a.txt"), "a")
        ' A plain file named "file" means folder/file/moved cannot be created, so the move fails:
        ' the source stays and no registry value is written.
        File.WriteAllText(Path.Combine(folder, "file"), "")
        ProfileTransferForm._listContext = New ListContext()
        Using form As New ProfileTransferForm()
            form.MovingComponent("", "", name, source, Path.Combine(folder, "file", "moved"))
        End Using
        Assert.Equal("a", File.ReadAllText(Path.Combine(source, "a.txt")))
        Assert.Null(Registry.CurrentUser.GetValue(name))
    End Sub

End Class
