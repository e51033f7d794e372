Partial Class LauncherPanel
    Inherits BaseForm2

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.btnSite = New ActionButton()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.btnMore = New ActionButton()
        Me.SuspendLayout()
        '
        'TopBanner
        '
        Me.TopBanner.Location = New System.Drawing.Point(0, 0)
        Me.TopBanner.Size = New System.Drawing.Size(828, 18)
        Me.TopBanner.Text = Localizator.SG.Tr(Localizator.SG.Tr("", 1377), 1377)
        '
        'btnSite
        '
        Me.btnSite.Appearance.ForeColor = System.Drawing.Color.FromArgb(21, 66, 139)
        Me.btnSite.Appearance.Options.UseForeColor = True
        Me.btnSite.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSite.Location = New System.Drawing.Point(14, 62)
        Me.btnSite.LookAndFeel.SkinName = ""
        Me.btnSite.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnSite.Name = "btnSite"
        Me.btnSite.Size = New System.Drawing.Size(182, 31)
        Me.btnSite.TabIndex = 6
        Me.btnSite.Text = ""
        Me.btnSite.Program = Nothing
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.ForeColor = System.Drawing.Color.FromArgb(21, 66, 139)
        Me.lblCaption.Location = New System.Drawing.Point(11, 32)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(621, 13)
        Me.lblCaption.TabIndex = 7
        Me.lblCaption.Text = Localizator.SG.Tr("", 1378) & Localizator.SG.Tr("", 1379)
        '
        'btnMore
        '
        Me.btnMore.Appearance.ForeColor = System.Drawing.Color.FromArgb(21, 66, 139)
        Me.btnMore.Appearance.Options.UseForeColor = True
        Me.btnMore.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMore.Location = New System.Drawing.Point(202, 62)
        Me.btnMore.LookAndFeel.SkinName = ""
        Me.btnMore.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnMore.Name = "btnMore"
        Me.btnMore.Size = New System.Drawing.Size(196, 31)
        Me.btnMore.TabIndex = 8
        Me.btnMore.Text = Localizator.SG.Tr(Resources.SystemInformerName, 1375)
        Me.btnMore.Program = Nothing
        '
        'LauncherPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Caption = Localizator.SG.Tr(Localizator.SG.Tr("", 1377), 1377)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnMore)
        Me.Controls.Add(Me.btnSite)
        Me.Name = "LauncherPanel"
        Me.Size = New System.Drawing.Size(828, 116)
        Me.Controls.SetChildIndex(Me.btnSite, 0)
        Me.Controls.SetChildIndex(Me.btnMore, 0)
        Me.Controls.SetChildIndex(Me.lblCaption, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private btnSite As ActionButton
    Private lblCaption As System.Windows.Forms.Label
    Private btnMore As ActionButton

End Class
