Imports Microsoft.Win32

Public Class FrameworkTests

    ''' <summary>
    ''' A minimal content page that counts LoadContent calls in Loads; IsLoading is a plain property
    ''' the container can read and set, so a test can see whether the page was marked as loaded.
    ''' </summary>
    Private Class CountingPage
        Inherits BaseForm2
        Implements IContentPage

        Public Loads As Int32

        Public Property IsLoading As Boolean Implements IContentPage.IsLoading

        Public Sub LoadContent() Implements IContentPage.LoadContent
            Loads += 1
        End Sub

        Public Sub ApplyLocalization() Implements IContentPage.ApplyLocalization
        End Sub
    End Class

    <Fact>
    Public Sub AboutShowsStandardStateWithRegisterLink()
        Using about As New AboutForm()
            ' The form is shown first because a control's Visible reads True only while its parent
            ' form is shown too; without this, llblRegForm would read False.
            about.Show()
            Assert.Equal("Standard", about.Controls("lblRegTitle").Text)
            Assert.True(about.Controls("llblRegForm").Visible)
            Assert.False(about.Controls("lblRegStatus").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub NoticeBoardAddsReplacesAndRemovesThroughPanelEvents()
        ' PerformClick raises Click only on a selectable, and so visible, button, and this window
        ' is never shown, so the protected OnClick is invoked through reflection instead.
        Dim onClick = GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim actions As Int32 = 0
        Using window As New MainForm()
            ' A fresh GUID key keeps these notices apart from any others on the shared
            ' NoticeBoard.
            Dim key As String = Guid.NewGuid().ToString()
            NoticeBoard.Add(New Notice(key, NoticeSeverity.Info, "first", "prompt", "act", Sub() actions += 1))
            ' A second Add with the same key replaces the first notice: the strip still holds a
            ' single panel, and it shows the second title.
            NoticeBoard.Add(New Notice(key, NoticeSeverity.Warning, "second", "prompt", "act", Sub() actions += 1))
            Dim panel = Assert.Single(window.NoticeStrip.Controls.OfType(Of NoticePanel)())
            Assert.Equal("second", panel.gbMain.Text)

            ' Pressing the action runs its callback once and takes the panel off the strip.
            onClick.Invoke(panel.btnAction, {EventArgs.Empty})
            Assert.Equal(1, actions)
            Assert.Empty(window.NoticeStrip.Controls)

            NoticeBoard.Add(New Notice(key, NoticeSeverity.Info, "third", "prompt"))
            ' A notice without an action can still be closed with btnHide, which also empties the
            ' strip.
            onClick.Invoke(Assert.Single(window.NoticeStrip.Controls.OfType(Of NoticePanel)()).btnHide, {EventArgs.Empty})
            Assert.Empty(window.NoticeStrip.Controls)

            NoticeBoard.Add(New Notice(key, NoticeSeverity.Info, "fixed", "prompt", "act", Sub() actions += 1) With {.Cancellable = False})
            Dim fixedPanel = Assert.Single(window.NoticeStrip.Controls.OfType(Of NoticePanel)())
            ' Right between the button's own Width and the group box's width means the button's
            ' left edge is at 0 or more and its right edge is inside the box.
            Assert.InRange(fixedPanel.btnAction.Right, fixedPanel.btnAction.Width, fixedPanel.gbMain.Width)
            ' The notice is removed so that it does not stay on the shared board for other tests.
            NoticeBoard.Remove(key)
        End Using
    End Sub

    <Fact>
    Public Sub ContainerPanelLoadsEachChildOnce()
        ' The page created with IsLoading already True must be skipped by the container.
        Dim fresh As New CountingPage(), loaded As New CountingPage() With {.IsLoading = True}
        Using panel As New ContainerPanel(fresh, loaded)
            DirectCast(panel, IContentPage).LoadContent()
            DirectCast(panel, IContentPage).LoadContent()
        End Using
        Assert.Equal(1, fresh.Loads)
        Assert.True(fresh.IsLoading)
        Assert.Equal(0, loaded.Loads)

        ' A container with no children must load without throwing.
        Using empty As New ContainerPanel()
            DirectCast(empty, IContentPage).LoadContent()
        End Using
    End Sub

    <Fact>
    Public Sub InfoDialogToggleKeepsItsTweakInSettings()
        Dim name As String = "‹ˆ}sv{‚c4356;<"
        Dim before As Object
        ' The current value is saved and deleted so that the toggle starts unchecked; the Finally
        ' block puts the saved value back, or deletes the value if there was none.
        Using key = Registry.CurrentUser.CreateSubKey(SettingsStore.KeyPath)
            before = key.GetValue(name)
            key.DeleteValue(name, False)
        End Using
        Try
            Using dialog As New InfoDialog()
                Dim toggle = DirectCast(dialog.Controls("toggle"), CheckEditor)
                Assert.False(toggle.Checked)
                ' Checking the box while the dialog is open must write the setting, which is then
                ' read back by BooleanTweaker.IsEnabled and by a second dialog.
                toggle.Checked = True
            End Using
            Assert.True(BooleanTweaker.IsEnabled(name))
            Using dialog As New InfoDialog()
                Assert.True(DirectCast(dialog.Controls("toggle"), CheckEditor).Checked)
            End Using
        Finally
            Using key = Registry.CurrentUser.CreateSubKey(SettingsStore.KeyPath)
                If before Is Nothing Then key.DeleteValue(name, False) Else key.SetValue(name, before)
            End Using
        End Try
    End Sub

End Class
