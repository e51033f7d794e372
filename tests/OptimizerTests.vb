Imports System.Reflection
Imports Microsoft.Win32

Public Class OptimizerTests

    Private Shared Function FindList(page As Control, name As String) As ItemListView
        ' Find searches all nested controls; taking element 0 throws if no control has that name.
        Return DirectCast(page.Controls.Find(name, True)(0), ItemListView)
    End Function

    Private Shared Sub ClickColumn(page As TaskListPanel, column As Integer)
        ' The private ColumnClick handler is invoked with the page as sender, as a header click
        ' would be; each call on the same column reverses the order.
        GetType(TaskListPanel).GetMethod("lvupdown_ColumnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(page, {page, New ColumnClickEventArgs(column)})
    End Sub

    Private Shared Function Column(list As ListView, index As Integer) As String()
        ' Returns one sub-item's text for every row, in the list's current order.
        Return list.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(index).Text).ToArray()
    End Function

    ''' <summary>
    ''' Unchecks the box in column 0 of every group row, then checks only the row named after the
    ''' Normal priority class, and returns that row's index for use with the footer and button
    ''' columns; names must contain "Normal".
    ''' </summary>
    Private Shared Function ChooseOnlyNormal(groups As ItemListView, names As String()) As Integer
        For i = 0 To names.Length - 1
            DirectCast(groups.GetEmbeddedControl(0, i), CheckEditor).Checked = False
        Next
        Dim chosen = Array.IndexOf(names, ProcessPriorityClass.Normal.ToString())
        DirectCast(groups.GetEmbeddedControl(0, chosen), CheckEditor).Checked = True
        Return chosen
    End Function

    <Fact>
    Public Sub PageListsGroupsAndFooterSumsTheChosenGroupsItems()
        Using page As New TaskListPanel()
            page.LoadContent()
            Dim groups = FindList(page, "_lvfilter")
            ' The names in column 2 are padded, so they are trimmed before being compared with the
            ' EntryProvider groups in order.
            Dim names = Column(groups, 2).Select(Function(n) n.Trim()).ToArray()
            Assert.Equal(EntryProvider.GetEntries().Select(Function(g) g.Name).ToArray(), names)
            Dim chosen = ChooseOnlyNormal(groups, names)

            ' Each row's Tag holds its ProcessEntry.
            Dim items = FindList(page, "lvupdown").Items.Cast(Of ListViewItem)().Select(Function(r) DirectCast(r.Tag, ProcessEntry)).ToArray()
            Assert.NotEmpty(items)
            Assert.All(items, Sub(e) Assert.Equal("Normal", e.Group))
            ' Column 5 of the chosen row sums Usage in milliseconds and shows it as seconds with
            ' one decimal, formatted in the current culture: for example, 1500 + 2300 gives
            ' "3.8sec".
            Assert.Equal(String.Format("{0:0.0}sec", items.Sum(Function(e) e.Usage) / 1000.0), groups.GetEmbeddedControl(5, chosen).Text)
            ' Any other row, here row 1 when the chosen row is 0, has no items shown and reads
            ' "0.0sec".
            Assert.Equal("0.0sec", groups.GetEmbeddedControl(5, If(chosen = 0, 1, 0)).Text)
        End Using
    End Sub

    <Fact>
    Public Sub FooterFollowsAnItemTakenOnAnotherThread()
        Using form As New Form(), page As New TaskListPanel()
            form.Controls.Add(page)
            ' The form is shown so that the page's controls have window handles, which a call from
            ' another thread needs before it can be passed to this one.
            form.Show()
            Dim group = DirectCast(GetType(TaskListPanel).GetField("_controls", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(page), List(Of ItemGroup(Of ProcessEntry)))(0)
            Dim entry As New ProcessEntry With {.Name = "worker", .Key = "worker", .Usage = 1500}
            group.Items.Add(entry)
            ' OnItemsUpdated runs on a worker thread, while this thread pumps messages with
            ' DoEvents until the worker ends, so any update sent back to the UI thread can run
            ' instead of blocking.
            Dim worker As New Threading.Thread(Sub() GetType(TaskListPanel).GetMethod("OnItemsUpdated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(page, {group, entry}))
            worker.Start()
            While worker.IsAlive
                Application.DoEvents()
            End While
            ' The footer lives on the ResultPanel kept in the group's Tag, and 1500 ms shows as
            ' 1.5sec.
            Assert.Equal(String.Format("{0:0.0}sec", 1.5), DirectCast(group.Tag, ResultPanel)._footerLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OkAndRefreshReadTheProcessesAsTheyAreNow()
        Using form As New Form(), page As New TaskListPanel()
            form.Controls.Add(page)
            form.Show()
            Dim groups = FindList(page, "_lvfilter")
            Dim names = Column(groups, 2).Select(Function(n) n.Trim()).ToArray()
            Dim chosen = ChooseOnlyNormal(groups, names)
            ' Column 4 holds process ids; the lambda finds the list again on every call.
            Dim keys = Function() Column(FindList(page, "lvupdown"), 4)
            Using started = Process.Start("sleep", "60")
                Assert.DoesNotContain(started.Id.ToString(), keys())
                ' The button in column 7 of the chosen group reads the processes again, so the new
                ' sleep process, which runs at normal priority, now appears.
                DirectCast(groups.GetEmbeddedControl(7, chosen), Button).PerformClick()
                Assert.Contains(started.Id.ToString(), keys())
                started.Kill()
                started.WaitForExit()
                ' Once the process has exited, LoadContent reads the processes again and its id is
                ' gone.
                page.LoadContent()
                Assert.DoesNotContain(started.Id.ToString(), keys())
            End Using
        End Using
    End Sub

    Private Shared Function Box(form As Form, n As Integer) As CheckEditor
        ' Finds autoSizeTweakCheckBox1 to autoSizeTweakCheckBox6 anywhere in the form.
        Return DirectCast(form.Controls.Find("autoSizeTweakCheckBox" & n, True)(0), CheckEditor)
    End Function

    <Fact>
    Public Sub ExtremeModeFirstBoxDisablesTheOthersAndOkSavesThem()
        Dim before As Object
        ' The key's value is saved and removed so that the form opens with its defaults, and it is
        ' put back in Finally.
        Using key = Registry.CurrentUser.CreateSubKey(SettingsStore.KeyPath)
            before = key.GetValue("")
            key.DeleteValue("", False)
        End Using
        Try
            Using form As New TweakOptionsForm()
                form.Show()
                Assert.True(Box(form, 1).Checked)
                ' While box 1 is checked, boxes 2 to 6 are disabled; unchecking box 1 enables
                ' them.
                Assert.All({2, 3, 4, 5, 6}, Sub(n) Assert.False(Box(form, n).Enabled))
                Box(form, 1).Checked = False
                Assert.All({2, 3, 4, 5, 6}, Sub(n) Assert.True(Box(form, n).Enabled))
                Box(form, 2).Checked = True
                ' simpleButton1 saves the boxes and hides the form; a new form then reads box 2
                ' back as checked.
                DirectCast(form.Controls.Find("simpleButton1", True)(0), Button).PerformClick()
                Assert.False(form.Visible)
            End Using
            Using form As New TweakOptionsForm()
                Assert.True(Box(form, 2).Checked)
            End Using
        Finally
            Using key = Registry.CurrentUser.CreateSubKey(SettingsStore.KeyPath)
                If before Is Nothing Then key.DeleteValue("", False) Else key.SetValue("", before)
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub ColumnClicksSortByTextAndByTime()
        Using form As New Form(), page As New TaskListPanel()
            form.Controls.Add(page)
            form.Show()
            Dim list = FindList(page, "lvupdown")
            list.Items.Clear()
            ' These three times catch a text sort: sorted by number in descending order they give
            ' 10.5, 9.0, 2.0, but sorted as text they would give 9.0, 2.0, 10.5.
            list.Items.Add(New ListViewItem({"", "b", "9.0sec", "", ""}))
            list.Items.Add(New ListViewItem({"", "c", "10.5sec", "", ""}))
            list.Items.Add(New ListViewItem({"", "a", "2.0sec", "", ""}))

            ' The first click on a column sorts it in descending order and the second in ascending
            ' order.
            ClickColumn(page, 1)
            Assert.Equal({"c", "b", "a"}, Column(list, 1))
            ClickColumn(page, 1)
            Assert.Equal({"a", "b", "c"}, Column(list, 1))

            ClickColumn(page, 2)
            Assert.Equal({"10.5sec", "9.0sec", "2.0sec"}, Column(list, 2))
            ClickColumn(page, 2)
            Assert.Equal({"2.0sec", "9.0sec", "10.5sec"}, Column(list, 2))
        End Using
    End Sub

End Class
