''' <summary>
''' A titled group of tweak controls, one under the other.
''' </summary>
Public Class TweakGroup
    Inherits GroupBox

    Public Sub New(title As String, controls As Control())
        Text = title
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        panel.Controls.AddRange(controls)
        Me.Controls.Add(panel)
    End Sub

End Class
