Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns

Public Class ProcessesTests

    Private Shared Function Nice(pid As Integer) As Integer
        ' The command name in the stat line is in parentheses and may contain spaces, so the split
        ' starts two characters after the last ")" at the state field; index 16 from there is the
        ' nice value, field 19 of the line.
        Dim stat = File.ReadAllText("/proc/" & pid & "/stat")
        Return CInt(stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(16))
    End Function

    <Fact>
    Public Sub GetProcessListHoldsOwnChildWithItsParent()
        ' A sleep child makes sure this process has at least one child, so some row must carry
        ' this process's id in its parent column, index 10.
        Using child = Process.Start("sleep", "30")
            Try
                Dim rows = ProcessHelper.GetProcessList()
                ' Only the parent id is read under a plain name; the other values have hidden (empty) names that WMI does not find.
                Assert.Contains(rows, Function(r) r(10) = CStr(Process.GetCurrentProcess().Id))
            Finally
                ' The child is killed in Finally so that it does not outlive a failed assertion.
                child.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FillTreeNestsChildUnderItsParent()
        Using tree As New TreeList(), images As New ImageList()
            ' Eleven columns, t0 to t10, match the 11-element rows: index 1 is the process id and
            ' index 10 is the parent id.
            tree.Columns.AddRange(Enumerable.Range(0, 11).Select(Function(i) New TreeListColumn() With {.FieldName = "t" & i}).ToArray())
            Dim parent = New String(10) {}, child = New String(10) {}
            ' Parent 1 is not in the list, so process 100 becomes a root, and 101 nests under it.
            parent(1) = "100" : parent(10) = "1"
            child(1) = "101" : child(10) = "100"
            ProcessHelper.FillTree(tree, images, New List(Of String()) From {parent, child})
            Assert.Equal(1, tree.Nodes.Count)
            Assert.Equal("101", tree.Nodes(0).Nodes.Single().GetValue(1))
        End Using
    End Sub

    <Fact>
    Public Sub FillTreeKeepsProcessWhoseParentExitedSinceLastRefresh()
        Dim parent = New String(10) {}, child = New String(10) {}
        parent(1) = "100" : parent(10) = "1"
        child(1) = "101" : child(10) = "100"
        ' When the parent is "99", which is in no row, the child is still kept, as a second root
        ' node: that gives 2 roots instead of 1.
        For Each childParent In {"100", "99"}
            child(10) = childParent
            Using tree As New TreeList(), images As New ImageList()
                tree.Columns.AddRange(Enumerable.Range(0, 11).Select(Function(i) New TreeListColumn() With {.FieldName = "t" & i}).ToArray())
                ProcessHelper.FillTree(tree, images, New List(Of String()) From {parent, child})
                Assert.Equal(If(childParent = "100", 1, 2), tree.Nodes.Count)
            End Using
        Next
    End Sub

    ' The page with one process in its tree, focused: its id in the ID column (t1), its file in the file column (t7).
    Private Shared Function PageWithFocusedProcess(form As Form, id As Integer, file As String) As ProcessTreeForm
        Dim page As New ProcessTreeForm()
        form.Controls.Add(page)
        form.Show()
        Dim values = New String(9) {}
        ' The values are placed by field name, so the order of the columns does not matter;
        ' AppendNode with parent -1 adds a root row.
        values(page.ProcessTree.Columns.FindIndex(Function(c) c.FieldName = "t1")) = CStr(id)
        values(page.ProcessTree.Columns.FindIndex(Function(c) c.FieldName = "t7")) = file
        page.ProcessTree.AppendNode(values, -1, 0, 0, 0)
        ' Setting the current cell focuses the new row, so the menu commands act on this process.
        page.ProcessTree.CurrentCell = page.ProcessTree.Rows(0).Cells(1)
        Return page
    End Function

    <Fact>
    Public Sub OpenFolderHandsFileManagerTheProcessFileToSelect()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        Directory.CreateDirectory(folder)
        ' A file manager that writes down the arguments it is given.
        File.WriteAllText(Path.Combine(folder, "Explorer.exe"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > """ & folder & "/args""" & vbLf)
        ' The script must be executable, and its folder is put first on a colon-separated PATH so
        ' that it is found before any other Explorer.exe.
        Process.Start("chmod", "+x """ & Path.Combine(folder, "Explorer.exe") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & oldPath)
        Try
            Using form As New Form()
                Dim page = PageWithFocusedProcess(form, Process.GetCurrentProcess().Id, "/usr/bin/my tool")
                ' Context menu item 1 is the command that opens the process's folder.
                page.ProcessTree.ContextMenuStrip.Items(1).PerformClick()
            End Using
            Dim args = Path.Combine(folder, "args")
            ' The file manager runs on its own, so its output is polled for up to 50 × 100 ms,
            ' which is 5 seconds.
            For i = 1 To 50
                If File.Exists(args) AndAlso File.ReadAllText(args) <> "" Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal("/select,/usr/bin/my tool", File.ReadAllText(args).TrimEnd())
        Finally
            ' PATH is restored in Finally so that later tests see the original search path.
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub PriorityMenuFindsFocusedProcessAndKeepsItsFile()
        Using child = Process.Start("sleep", "30"), form As New Form()
            Try
                Dim page = PageWithFocusedProcess(form, child.Id, "/usr/bin/sleep")
                ' The log is read before the clicks and compared afterwards to show that the
                ' clicks logged nothing.
                Dim logged = If(File.Exists(ErrorLogger.LogPath), File.ReadAllText(ErrorLogger.LogPath), "")
                ' The Process submenu, the first drop-down of the toolbar, holds the six priorities.
                Dim toolbar = page.Controls.OfType(Of DevExpress.XtraBars.BarDockControl)().SelectMany(Function(d) d.Controls.OfType(Of ToolStrip)())
                ' The first drop-down button on the toolbar strips is the Process submenu.
                Dim priorities = toolbar.SelectMany(Function(s) s.Items.OfType(Of ToolStripDropDownButton)()).First()
                For Each item As ToolStripItem In priorities.DropDownItems
                    item.PerformClick()
                Next
                Assert.Equal(6, priorities.DropDownItems.Count)
                Assert.Equal("/usr/bin/sleep", page.ProcessTree.FocusedNode.GetValue("t7"))
                ' The names given are not the hidden priority names, so none is set; the process is still found and nothing is logged.
                Assert.Equal(logged, If(File.Exists(ErrorLogger.LogPath), File.ReadAllText(ErrorLogger.LogPath), ""))
            Finally
                child.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SetProcessPriorityReachesChildProcess()
        Using child = Process.Start("sleep", "30")
            Try
                ' Every priority name is the hidden (empty) text, so the first of them, real time, is set.
                Assert.True(ProcessHelper.SetProcessPriority(child.Id, Localizator.SG.Tr(Localizator.SG.Tr("", 1716), 1716)))
                ' A nice value of -20, the highest scheduling priority, shows the change reached
                ' the child itself and not only the returned flag; lowering nice below 0 needs
                ' privilege on Linux.
                Assert.Equal(-20, Nice(child.Id))
            Finally
                child.Kill()
            End Try
        End Using
    End Sub

End Class
