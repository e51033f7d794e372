''' <summary>
''' The legend of the defragmenter's cluster map: the colour of a free, a used and a defragmented cell.
''' </summary>
Public Class LegendDialog
    Inherits Form

    Public Sub New()
        Text = "Legend"
        Size = New Size(240, 170)
        StartPosition = FormStartPosition.CenterParent
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(10)}
        ' Each name at index i is shown with HeatGrid.CellColors(i + 1), so Free, Used and
        ' Defragmented take the colours at indexes 1, 2 and 3.
        Dim names = {"Free", "Used", "Defragmented"}
        For i = 0 To names.Length - 1
            panel.Controls.Add(New Label With {.Text = names(i), .AutoSize = True, .Image = Swatch(HeatGrid.CellColors(i + 1)),
                                               .ImageAlign = ContentAlignment.MiddleLeft, .Padding = New Padding(18, 2, 0, 2)})
        Next
        Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        ' The Fill panel is added before the Bottom button, so docking places the button first and
        ' the panel takes what is left.
        Controls.Add(panel)
        Controls.Add(ok)
        AcceptButton = ok
    End Sub

    Private Shared Function Swatch(color As Color) As Image
        Dim image As New Bitmap(12, 12)
        Using g = Graphics.FromImage(image)
            g.Clear(color)
            ' An 11-wide rectangle starting at 0 keeps the gray outline inside the 12-pixel
            ' bitmap.
            g.DrawRectangle(Pens.Gray, 0, 0, 11, 11)
        End Using
        Return image
    End Function

End Class
