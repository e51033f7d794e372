Imports DevExpress.XtraEditors

Partial Class ReadingRow
    Inherits UserControl

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        NameLabel = New Label()
        MinLabel = New Label()
        MaxLabel = New Label()
        CurrentEdit = New TextEdit()
        MinEdit = New TextEdit()
        MaxEdit = New TextEdit()
        CType(CurrentEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(MinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(MaxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()

        NameLabel.AutoEllipsis = True
        NameLabel.Location = New Point(3, 0)
        NameLabel.Name = StringDecoder.DecodeString("", 5)
        NameLabel.Size = New Size(101, 20)
        NameLabel.TabIndex = 1
        NameLabel.Text = StringDecoder.DecodeString("", 7)
        NameLabel.TextAlign = ContentAlignment.MiddleRight

        MinLabel.AutoSize = True
        MinLabel.Location = New Point(198, 3)
        MinLabel.Name = StringDecoder.DecodeString("", 3)
        MinLabel.Size = New Size(24, 13)
        MinLabel.TabIndex = 4
        MinLabel.Text = StringDecoder.DecodeString("", 3)
        MinLabel.TextAlign = ContentAlignment.MiddleRight

        MaxLabel.AutoSize = True
        MaxLabel.Location = New Point(304, 3)
        MaxLabel.Name = StringDecoder.DecodeString("", 7)
        MaxLabel.Size = New Size(27, 13)
        MaxLabel.TabIndex = 6
        MaxLabel.Text = StringDecoder.DecodeString("", 0)
        MaxLabel.TextAlign = ContentAlignment.MiddleRight

        CurrentEdit.Location = New Point(110, 1)
        CurrentEdit.Name = StringDecoder.DecodeString("", 1)
        CurrentEdit.Properties.Appearance.BackColor = SystemColors.ControlLightLight
        CurrentEdit.Properties.Appearance.Options.UseBackColor = True
        CurrentEdit.Properties.Appearance.Options.UseTextOptions = True
        CurrentEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CurrentEdit.Properties.ReadOnly = True
        CurrentEdit.Size = New Size(85, 20)
        CurrentEdit.TabIndex = 26

        MinEdit.Location = New Point(224, 1)
        MinEdit.Name = StringDecoder.DecodeString("", 4)
        MinEdit.Properties.Appearance.BackColor = SystemColors.ControlLightLight
        MinEdit.Properties.Appearance.Options.UseBackColor = True
        MinEdit.Properties.Appearance.Options.UseTextOptions = True
        MinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        MinEdit.Properties.ReadOnly = True
        MinEdit.Size = New Size(75, 20)
        MinEdit.TabIndex = 27

        MaxEdit.Location = New Point(333, 1)
        MaxEdit.Name = StringDecoder.DecodeString("", 4)
        MaxEdit.Properties.Appearance.BackColor = SystemColors.ControlLightLight
        MaxEdit.Properties.Appearance.Options.UseBackColor = True
        MaxEdit.Properties.Appearance.Options.UseTextOptions = True
        MaxEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        MaxEdit.Properties.ReadOnly = True
        MaxEdit.Size = New Size(75, 20)
        MaxEdit.TabIndex = 28

        AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Controls.Add(MaxEdit)
        Controls.Add(MinEdit)
        Controls.Add(CurrentEdit)
        Controls.Add(MaxLabel)
        Controls.Add(MinLabel)
        Controls.Add(NameLabel)
        Name = "DeviceSensorControl"
        Size = New Size(412, 22)
        CType(CurrentEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(MinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(MaxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private NameLabel As Label
    Private MinLabel As Label
    Private MaxLabel As Label
    Private CurrentEdit As TextEdit
    Private MinEdit As TextEdit
    Private MaxEdit As TextEdit

End Class
