' Stands in for the sign-in service's dialog (not rebuilt): it takes an account and a password and always refuses.
Public NotInheritable Class LoginDialog

    Public Shared Sub Show()
        Using form As New Form With {.Text = "Sign in", .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(300, 120),
                                     .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False}
            Dim account As New TextBox With {.Bounds = New Rectangle(90, 12, 198, 20)}
            Dim password As New TextBox With {.Bounds = New Rectangle(90, 42, 198, 20), .UseSystemPasswordChar = True}
            Dim signIn As New Button With {.Text = "Sign in", .Bounds = New Rectangle(132, 82, 75, 26)}
            Dim cancel As New Button With {.Text = "Cancel", .Bounds = New Rectangle(213, 82, 75, 26), .DialogResult = DialogResult.Cancel}
            AddHandler signIn.Click, Sub() MessageBox.Show(form, "The sign-in service is not available: the program stays unregistered.", form.Text,
                                                           MessageBoxButtons.OK, MessageBoxIcon.Warning)
            form.Controls.AddRange(New Control() {New Label With {.Text = "Account", .Bounds = New Rectangle(12, 15, 72, 20)}, account,
                                                  New Label With {.Text = "Password", .Bounds = New Rectangle(12, 45, 72, 20)}, password, signIn, cancel})
            form.AcceptButton = signIn
            form.CancelButton = cancel
            form.ShowDialog()
        End Using
    End Sub

End Class
