''' <summary>The program's message boxes.</summary>
Public NotInheritable Class MessageBoxHelper

    ''' <summary>An information message.</summary>
    Public Shared Sub ShowInfo(text As String)
        ' All three plain boxes take Application.ProductName as their caption.
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>An error message.</summary>
    Public Shared Sub ShowError(text As String)
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>A yes/no question.</summary>
    Public Shared Function AskYesNo(text As String) As DialogResult
        Return MessageBox.Show(text, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    ''' <summary>A yes/no question with a "Do not ask again" box: once ticked with Yes, the question answers Yes by itself.</summary>
    Public Shared Function ShowMessageWithCheckbox(text As String) As DialogResult
        ' The remembered answer is keyed by the question's text, so each distinct text has its own
        ' answer and any change to the wording asks again.
        Dim dontAsk As New BooleanTweaker("DontAsk " & text)
        ' Once remembered, the question returns Yes without showing a window.
        If dontAsk.Value Then Return DialogResult.Yes
        Using form As New Form With {.Text = Application.ProductName, .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(360, 110),
                                     .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False}
            Dim check As New CheckBox With {.Text = "Do not ask again", .Location = New Point(12, 52), .AutoSize = True}
            form.Controls.Add(New Label With {.Text = text, .Location = New Point(12, 12), .Size = New Size(336, 36)})
            form.Controls.Add(check)
            form.Controls.Add(New Button With {.Text = "Yes", .DialogResult = DialogResult.Yes, .Location = New Point(192, 78)})
            form.Controls.Add(New Button With {.Text = "No", .DialogResult = DialogResult.No, .Location = New Point(273, 78)})
            ' Yes and No close the form through their DialogResult; closing it from the title bar
            ' gives Cancel, which is returned as is.
            Dim result As DialogResult = form.ShowDialog()
            ' Only Yes with the box ticked is remembered; No is never stored, so a ticked No still
            ' asks again next time.
            If result = DialogResult.Yes AndAlso check.Checked Then dontAsk.Value = True
            ' Returning inside Using still disposes the form.
            Return result
        End Using
    End Function

End Class
