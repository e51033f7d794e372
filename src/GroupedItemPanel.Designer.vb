Partial Class GroupedItemPanel
    Inherits BaseForm2

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        ItemsPanel = New Panel()
        SuspendLayout()

        TopBanner.Location = New Point(0, 0)
        TopBanner.Size = New Size(577, 18)
        TopBanner.Text = ""

        ItemsPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ItemsPanel.AutoScroll = True
        ItemsPanel.Location = New Point(3, 21)
        ItemsPanel.Name = StringDecoder.DecodeString("", 3)
        ItemsPanel.Size = New Size(574, 351)
        ItemsPanel.TabIndex = 6

        AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.Caption = ""
        Controls.Add(ItemsPanel)
        Name = StringDecoder.DecodeString("", 2)
        Size = New Size(577, 375)
        Controls.SetChildIndex(ItemsPanel, 0)
        Controls.SetChildIndex(TopBanner, 0)
        ResumeLayout(False)
    End Sub

    Private ItemsPanel As Panel

End Class
