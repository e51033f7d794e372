''' <summary>
''' Makes the control that shows and changes a tweak: a check box for an on/off tweak, a drop-down list for a choice.
''' </summary>
Public NotInheritable Class ControlFactory

    Public Shared Function Create(tweak As Interfaces.IBooleanTweaker) As Control
        Return New CheckEditor With {.Text = tweak.DisplayName, .AutoSize = True, .Tweaker = tweak, .AutoApply = True}
    End Function

    Public Shared Function Create(tweak As SelectTweak) As Control
        Dim box As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
        box.Items.AddRange(tweak.Options)
        box.SelectedIndex = Math.Min(tweak.SelectedIndex, box.Items.Count - 1)
        AddHandler box.SelectedIndexChanged, Sub() tweak.SelectedIndex = box.SelectedIndex
        Dim panel As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
        panel.Controls.Add(New Label With {.Text = tweak.Name, .AutoSize = True, .Anchor = AnchorStyles.Left})
        panel.Controls.Add(box)
        Return panel
    End Function

End Class
