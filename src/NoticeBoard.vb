''' <summary>
''' The notices shown in the main window's notice strip, one NoticePanel per key. Callable from any thread:
''' the work is passed to the main window's thread. A panel's Hide, or its action when the notice hides on action, removes it.
''' </summary>
Public NotInheritable Class NoticeBoard

    Private Shared ReadOnly panels As New Dictionary(Of String, NoticePanel)

    ''' <summary>Shows the notice, in place of the one with the same key if there is one.</summary>
    Public Shared Sub Add(notice As Notice)
        OnStrip(Sub(strip)
                    Dim panel As NoticePanel = Nothing
                    If panels.TryGetValue(notice.Key, panel) Then
                        panel.Item = notice
                        Return
                    End If
                    panel = New NoticePanel(notice)
                    AddHandler panel.CloseRequested, Sub() Remove(panel.Item.Key)
                    AddHandler panel.ActionInvoked, Sub() Remove(panel.Item.Key)
                    panels(notice.Key) = panel
                    strip.Controls.Add(panel)
                End Sub)
    End Sub

    ''' <summary>Takes away the notice with that key, if it is shown.</summary>
    Public Shared Sub Remove(key As String)
        OnStrip(Sub(strip)
                    Dim panel As NoticePanel = Nothing
                    If Not panels.TryGetValue(key, panel) Then Return
                    panels.Remove(key)
                    strip.Controls.Remove(panel)
                    panel.Dispose()
                End Sub)
    End Sub

    Private Shared Sub OnStrip(work As Action(Of FlowLayoutPanel))
        Dim window As MainForm = MainForm.Current
        If window Is Nothing OrElse window.IsDisposed Then Return
        If window.InvokeRequired Then
            window.Invoke(work, window.NoticeStrip)
        Else
            work(window.NoticeStrip)
        End If
    End Sub

End Class
