''' <summary>A small window with a running progress bar, shown while a method runs.</summary>
Public NotInheritable Class ProgressDialog

    ''' <summary>Runs method while the progress window, captioned caption, is shown over owner (may be Nothing).</summary>
    Public Shared Sub ShowOwned(owner As Form, caption As String, method As MethodInvoker)
        Using window As New Form With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ClientSize = New Size(300, 40),
                                       .StartPosition = If(owner Is Nothing, FormStartPosition.CenterScreen, FormStartPosition.CenterParent),
                                       .ControlBox = False, .ShowInTaskbar = False, .Owner = owner}
            window.Controls.Add(New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Bounds = New Rectangle(10, 10, 280, 20)})
            window.Show()
            window.Refresh()
            Try
                method.Invoke()
            Finally
                window.Close()
            End Try
        End Using
    End Sub

    Public Shared Sub ShowTitled(caption As String, method As MethodInvoker)
        ShowOwned(Nothing, caption, method)
    End Sub

End Class
