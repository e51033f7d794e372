Partial Class ContainerPanel
    Inherits UserControl

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        HeaderLabel = New Label()
        LoadingLabel = New Label()
        SuspendLayout()

        HeaderLabel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        HeaderLabel.Font = New Font(StringDecoder.DecodeString("", 6), 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        HeaderLabel.ForeColor = Color.Black
        HeaderLabel.Location = New Point(-1, 0)
        HeaderLabel.Name = StringDecoder.DecodeString("", 3)
        HeaderLabel.Size = New Size(352, 17)
        HeaderLabel.TabIndex = 0
        HeaderLabel.Text = StringDecoder.DecodeString("", 5)
        HeaderLabel.TextAlign = ContentAlignment.MiddleCenter

        LoadingLabel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        LoadingLabel.AutoSize = True
        LoadingLabel.Location = New Point(316, 217)
        LoadingLabel.Name = StringDecoder.DecodeString("", 7)
        LoadingLabel.Size = New Size(35, 13)
        LoadingLabel.TabIndex = 2
        LoadingLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1190)
        LoadingLabel.Visible = False

        Controls.Add(LoadingLabel)
        Controls.Add(HeaderLabel)
        DoubleBuffered = True
        Name = "Group"
        Size = New Size(351, 230)
        AddHandler Paint, AddressOf Panel_Paint
        AddHandler Resize, AddressOf Panel_Resize
        AddHandler SizeChanged, AddressOf Panel_SizeChanged
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private HeaderLabel As Label
    Private LoadingLabel As Label

End Class
