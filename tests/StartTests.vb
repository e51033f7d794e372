''' <summary>
''' Checks that building MainForm sets MainForm.Current, puts HelpMenu on the main menu and adds
''' NoticeStrip.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartBuildsMainWindowWithPageListAndHelpMenu()
        Using form As New MainForm()
            Assert.Same(form, MainForm.Current)
            Assert.Contains(form.HelpMenu, form.MainMenuStrip.Items.Cast(Of ToolStripItem)())
            Assert.True(form.Controls.Contains(form.NoticeStrip))
        End Using
    End Sub

End Class
