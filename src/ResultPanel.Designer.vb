Partial Class ResultPanel
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  Protected Overrides Sub Dispose(disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Private _titleLabel As System.Windows.Forms.Label
  Public _tweakBox As CheckEditor
  Public _detailLabel As System.Windows.Forms.Label
  Public _okButton As DevExpress.XtraEditors.SimpleButton
  Public _cancelButton As DevExpress.XtraEditors.SimpleButton
  Public _footerLabel As System.Windows.Forms.Label

  Private Sub InitializeComponent()

    _titleLabel = New System.Windows.Forms.Label()
    _detailLabel = New System.Windows.Forms.Label()
    _okButton = New DevExpress.XtraEditors.SimpleButton()
    _cancelButton = New DevExpress.XtraEditors.SimpleButton()
    _tweakBox = New CheckEditor()
    _footerLabel = New System.Windows.Forms.Label()
    CType(_tweakBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    '_titleLabel
    '
    _titleLabel.AutoSize = True
    _titleLabel.ForeColor = System.Drawing.Color.Navy
    _titleLabel.Location = New System.Drawing.Point(8, 25)
    _titleLabel.Name = "_titleLabel"
    _titleLabel.Size = New System.Drawing.Size(328, 13)
    _titleLabel.TabIndex = 1
    _titleLabel.Text = "_titleLabel"
    '
    '_detailLabel
    '
    _detailLabel.AutoEllipsis = True
    _detailLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    _detailLabel.Location = New System.Drawing.Point(0, 45)
    _detailLabel.Name = "_detailLabel"
    _detailLabel.Size = New System.Drawing.Size(145, 13)
    _detailLabel.TabIndex = 5
    _detailLabel.Text = "_detailLabel"
    _detailLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_okButton
    '
    _okButton.Appearance.ForeColor = System.Drawing.Color.Navy
    _okButton.Appearance.Options.UseForeColor = True
    _okButton.Enabled = False
    _okButton.Location = New System.Drawing.Point(558, 23)
    _okButton.LookAndFeel.SkinName = "DevExpress Dark Style"
    _okButton.LookAndFeel.UseDefaultLookAndFeel = False
    _okButton.Name = "_okButton"
    _okButton.Size = New System.Drawing.Size(75, 19)
    _okButton.TabIndex = 9
    _okButton.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1236)
    '
    '_cancelButton
    '
    _cancelButton.Appearance.ForeColor = System.Drawing.Color.Navy
    _cancelButton.Appearance.Options.UseForeColor = True
    _cancelButton.Enabled = False
    _cancelButton.Location = New System.Drawing.Point(439, 23)
    _cancelButton.LookAndFeel.SkinName = "DevExpress Dark Style"
    _cancelButton.LookAndFeel.UseDefaultLookAndFeel = False
    _cancelButton.Name = "_cancelButton"
    _cancelButton.Size = New System.Drawing.Size(99, 19)
    _cancelButton.TabIndex = 10
    _cancelButton.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1307)
    '
    '_tweakBox
    '
    _tweakBox.AutoSize = False
    _tweakBox.Location = New System.Drawing.Point(0, 0)
    _tweakBox.Name = "_tweakBox"
    _tweakBox.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
    _tweakBox.Properties.Appearance.ForeColor = System.Drawing.Color.Navy
    _tweakBox.Properties.Appearance.Options.UseBackColor = True
    _tweakBox.Properties.Appearance.Options.UseForeColor = True
    _tweakBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
    _tweakBox.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1311)
    _tweakBox.Properties.LookAndFeel.SkinName = "DevExpress Dark Style"
    _tweakBox.Properties.LookAndFeel.UseDefaultLookAndFeel = False
    _tweakBox.Size = New System.Drawing.Size(48, 18)
    _tweakBox.TabIndex = 7
    _tweakBox.Tweaker = Nothing
    _tweakBox.Value = True
    '
    '_footerLabel
    '
    _footerLabel.AutoEllipsis = True
    _footerLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    _footerLabel.Location = New System.Drawing.Point(-3, 90)
    _footerLabel.Name = "_footerLabel"
    _footerLabel.Size = New System.Drawing.Size(145, 13)
    _footerLabel.TabIndex = 12
    _footerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'ResultPanel
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(_footerLabel)
    Me.Controls.Add(_cancelButton)
    Me.Controls.Add(_okButton)
    Me.Controls.Add(_tweakBox)
    Me.Controls.Add(_detailLabel)
    Me.Controls.Add(_titleLabel)
    Me.Name = "ResultPanel"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Size = New System.Drawing.Size(661, 113)
    CType(_tweakBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
