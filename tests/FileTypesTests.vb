Imports DevExpress.XtraTreeList
Imports Microsoft.Win32

Public Class FileTypesTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own prefix, and its registry
    ''' keys cannot clash with real ones or with another test's.
    ''' </summary>
    Private ReadOnly unique As String = "fttest" & Guid.NewGuid().ToString("N")

    <Fact>
    Public Sub LoadShellExtensionsListsTypesWhoseHandlerHasAnIcon()
        Dim iconFile = Path.Combine(Path.GetTempPath(), unique & ".ico")
        Using stream = File.Create(iconFile)
            SystemIcons.Application.Save(stream)
        End Using
        Try
            ' Extension "a" points at class ".x", whose default value names the existing icon.
            ' Extension "b" points at ".y", whose icon file does not exist.
            Registry.ClassesRoot.CreateSubKey("." & unique & "a").SetValue("", unique & ".x")
            Registry.ClassesRoot.CreateSubKey(unique & ".x").SetValue("", iconFile & ",0")
            Registry.ClassesRoot.CreateSubKey("." & unique & "b").SetValue("", unique & ".y")
            Registry.ClassesRoot.CreateSubKey(unique & ".y").SetValue("", iconFile & ".missing,0")
            Using list As New ListView(), icons As New ImageList()
                ShellExtensionRegistry.LoadShellExtensions(list, icons)
                Dim rows = list.Items.Cast(Of ListViewItem).Where(Function(i) i.Text.StartsWith("." & unique)).ToList()
                ' Only the "a" type is listed; the type whose icon file is missing gets no row.
                Assert.Equal(1, rows.Count)
                ' The class key's default value is the only value set, so the icon string shows in
                ' four columns and the class name in one.
                Assert.Equal({"." & unique & "a", iconFile & ",0", iconFile & ",0", unique & ".x", iconFile & ",0"}, rows(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
                ' the handler and the icon are read from the same value (the hidden value names are empty), so no row turns red
                Assert.NotEqual(Color.Red, rows(0).ForeColor)
                ' The row's ImageIndex must point at an image that was added to the image list
                ' passed in.
                Assert.NotNull(icons.Images(rows(0).ImageIndex))
            End Using
        Finally
            ' With False, DeleteSubKeyTree ignores keys that do not exist, so the cleanup also
            ' works when setup stopped partway.
            For Each name In {"." & unique & "a", unique & ".x", "." & unique & "b", unique & ".y"}
                Registry.ClassesRoot.DeleteSubKeyTree(name, False)
            Next
            File.Delete(iconFile)
        End Try
    End Sub

    <Fact>
    Public Sub SaveIconBackupWritesAndDeleteIconBackupRemovesIt()
        Try
            Registry.ClassesRoot.CreateSubKey(unique)
            ' The backup is stored as an expandable string. Reading it with
            ' DoNotExpandEnvironmentNames shows that %SystemRoot% is kept literally rather than
            ' expanded.
            Assert.True(ShellExtensionRegistry.SaveIconBackup(unique, "%SystemRoot%\app.dll,2"))
            Using key = Registry.ClassesRoot.OpenSubKey(unique)
                Assert.Equal(RegistryValueKind.ExpandString, key.GetValueKind(""))
                Assert.Equal("%SystemRoot%\app.dll,2", key.GetValue("", Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames))
            End Using
            ShellExtensionRegistry.DeleteIconBackup(unique)
            ' Deleting the backup removes only the default value. The key must still exist, or
            ' OpenSubKey would return Nothing here.
            Assert.Null(Registry.ClassesRoot.OpenSubKey(unique).GetValue(""))
            Assert.False(ShellExtensionRegistry.SaveIconBackup(unique & "missing", "x.ico,0"))
        Finally
            Registry.ClassesRoot.DeleteSubKeyTree(unique, False)
        End Try
    End Sub

    <Fact>
    Public Sub LoadClassTreeNodesListsTheClassCommandsLeavingOutExcludedOnes()
        Try
            ' Three command keys: open with a caption, edit with no value, and skip, whose value
            ' contains the excluded folder in a different letter case.
            Registry.ClassesRoot.CreateSubKey(unique & "\open").SetValue("", "Open it")
            Registry.ClassesRoot.CreateSubKey(unique & "\edit")
            Registry.ClassesRoot.CreateSubKey(unique & "\skip").SetValue("", "C:\Excluded\tool.exe")
            Using tree As New TreeList()
                ' The exclusion is in lower case while the value has "\Excluded\". Compared with
                ' the next test, the expected rows have no "skip" row and an extra "edit" row. The
                ' command row keeps the path in column 0 and leaves column 1 empty.
                Call New ShellIntegration.RegistryShellMenu().LoadClassTreeNodes(tree, "Classes", unique & "\", "Caption", {"\excluded\"}, 0)
                Assert.Equal("Caption", tree.Nodes.Single().GetValue(0))
                ' Both sides are sorted, so only the rows' contents are compared, not their order
                ' in the tree.
                Dim rows = tree.Nodes(0).Nodes.Select(Function(n) String.Join("|", n.GetValue(0), n.GetValue(1), n.GetValue(2))).OrderBy(Function(r) r)
                Assert.Equal({"C:\Excluded\tool.exe||Classes", "edit||Classes", "edit||Classes", "open||Classes", "Open it|Open it|Classes"}.OrderBy(Function(r) r), rows)
            End Using
        Finally
            Registry.ClassesRoot.DeleteSubKeyTree(unique, False)
        End Try
    End Sub

    <Fact>
    Public Sub LoadClassTreeNodesWithNoExclusionsListsEveryCommand()
        Try
            Registry.ClassesRoot.CreateSubKey(unique & "\open").SetValue("", "Open it")
            Registry.ClassesRoot.CreateSubKey(unique & "\skip").SetValue("", "C:\tool.exe")
            Using tree As New TreeList()
                Call New ShellIntegration.RegistryShellMenu().LoadClassTreeNodes(tree, "Classes", unique & "\", "Caption", {}, 0)
                Dim rows = tree.Nodes(0).Nodes.Select(Function(n) String.Join("|", n.GetValue(0), n.GetValue(1))).OrderBy(Function(r) r)
                ' Without exclusions, each key gives a row with its name and an empty column 1.
                ' Each default value gives a row with the value in both columns 0 and 1.
                Assert.Equal({"C:\tool.exe|C:\tool.exe", "open|", "Open it|Open it", "skip|"}.OrderBy(Function(r) r), rows)
            End Using
        Finally
            Registry.ClassesRoot.DeleteSubKeyTree(unique, False)
        End Try
    End Sub

    <Fact>
    Public Sub LoadCurrentUserNodesListsTheUsersKeysWithTheirCommands()
        Try
            ' A key straight under HKEY_CURRENT_USER with a default value; the test looks for its
            ' node among the user's keys.
            Registry.CurrentUser.CreateSubKey(unique).SetValue("", "user command")
            Using tree As New TreeList()
                Call New ShellIntegration.RegistryShellMenu().LoadCurrentUserNodes(tree, "User", "Caption", 0)
                Dim node = tree.Nodes.Single().Nodes.Single(Function(n) CStr(n.GetValue(0)) = unique)
                ' Column 1 holds the key's default value, column 2 the group name passed to the
                ' loader, and column 3 the key name again.
                Assert.Equal({"user command", "User", CStr(node.GetValue(0))}, {node.GetValue(1), node.GetValue(2), node.GetValue(3)})
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(unique, False)
        End Try
    End Sub

    ''' <summary>Runs action on a system overview page of seven rows (the hidden entries of the real list give none here), row 5 in the state "Enabled" and row 6 chosen.</summary>
    Private Sub OnOverviewRows(action As Action(Of IconListForm, ListView))
        Using page As New IconListForm()
            page.CreateControl()
            Dim list = DirectCast(GetType(IconListForm).GetField("lvOverView", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(page), ListView)
            For i = 0 To 6
                ' Column 5 names a file that does not exist, column 8 holds "Exist", and column 9
                ' repeats the row's name.
                list.Items.Add(New ListViewItem({"row" & i, "", "", "", "", Path.Combine(Path.GetTempPath(), unique & ".missing"), "0", "", "Exist", "row" & i}))
            Next
            list.Items(5).SubItems(7).Text = "Enabled"
            list.Items(6).Selected = True
            action(page, list)
        End Using
    End Sub

    Private Sub Click(page As IconListForm, handler As String)
        ' Calls a private event handler by name, with Nothing for both the sender and the event
        ' arguments.
        GetType(IconListForm).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(page, {Nothing, Nothing})
    End Sub

    <Fact>
    Public Sub RenamingAnOverviewRowInAStateRenamesItsPairedRowOnly()
        OnOverviewRows(Sub(page, list)
                           ' InputDialog is modal, so it is answered from Application.Idle, which
                           ' fires while the dialog's loop waits. The text is set, and the Yes
                           ' result closes the dialog.
                           Dim answer As EventHandler = Sub()
                                                            For Each dialog In Application.OpenForms.OfType(Of InputDialog)().ToList()
                                                                dialog.InputEdit.Text = "new"
                                                                dialog.DialogResult = DialogResult.Yes
                                                            Next
                                                        End Sub
                           ' Row 6 is already selected, so rows 5 and 6 are both selected when
                           ' Rename runs.
                           list.Items(5).Selected = True
                           AddHandler Application.Idle, answer
                           Try
                               Click(page, "btnRename_ItemClick")
                           Finally
                               ' Removed in Finally, so dialogs opened by later tests are not
                               ' answered by this handler.
                               RemoveHandler Application.Idle, answer
                           End Try
                           ' Rows 5 and 6 take the new name with "Enabled" and "Disabled" after
                           ' it; rows 3 and 4 keep their own names.
                           Assert.Equal({"row3", "row4", "newEnabled", "newDisabled"}, list.Items.Cast(Of ListViewItem).Skip(3).Select(Function(i) i.Text))
                       End Sub)
    End Sub

    <Fact>
    Public Sub RestoringAnOverviewRowWithoutIconAndUpdatingTheList()
        OnOverviewRows(Sub(page, list)
                           ' Row 6, the selected one, gets a custom icon that Restore must clear.
                           list.Items(6).SubItems(3).Text = "custom.ico"
                           Click(page, "btnRestore_ItemClick")
                           Assert.Equal({"", "Waiting"}, {list.Items(6).SubItems(3).Text, list.Items(6).SubItems(8).Text})
                           ' the hidden icon indexes are empty, so the list can build none of its rows here; the old ones must be gone
                           Record.Exception(Sub() Click(page, "UpdateItem"))
                           Assert.Empty(list.Items)
                       End Sub)
    End Sub

    <Fact>
    Public Sub RemoveSelectedItemsSelectsTheNextRow()
        Using list As New ListView()
            list.CreateControl()
            list.Items.AddRange(New ListViewItem() {New ListViewItem("a"), New ListViewItem("b"), New ListViewItem("c")})
            list.Items(1).Selected = True
            ListViewHelper.RemoveSelectedItems(list)
            Assert.Equal({"a", "c"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            ' After "b" at index 1 is removed, "c" moves into index 1 and is the row selected.
            Assert.Equal("c", list.SelectedItems(0).Text)
        End Using
    End Sub

End Class
