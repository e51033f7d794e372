Partial Class SettingsPanel
    Inherits BaseForm2

    ' Data
    '============================================================================================================
    Private components As System.ComponentModel.IContainer
    Private grpScripts As System.Windows.Forms.GroupBox
    Private grpTroubleshooting As System.Windows.Forms.GroupBox

    ' clean up the forms code.
    '============================================================================================================
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)

    End Sub

    ' initialize components.
    '================================================================================================================
    Private Sub InitializeComponent()
        Me.grpScripts = New System.Windows.Forms.GroupBox
        Me.grpTroubleshooting = New System.Windows.Forms.GroupBox
        Me.SuspendLayout()
        '
        'TopBanner
        '
        Me.TopBanner.Location = New System.Drawing.Point(0, 0)
        Me.TopBanner.Size = New System.Drawing.Size(526, 18)
        '
        'grpScripts
        '
        Me.grpScripts.Location = New System.Drawing.Point(3, 47)
        Me.grpScripts.Name = "grpScripts"
        Me.grpScripts.Size = New System.Drawing.Size(518, 169)
        Me.grpScripts.TabIndex = 6
        Me.grpScripts.TabStop = False
        Me.grpScripts.Text = "Run scripts after installation"
        '
        'grpTroubleshooting
        '
        Me.grpTroubleshooting.Location = New System.Drawing.Point(3, 225)
        Me.grpTroubleshooting.Name = "grpTroubleshooting"
        Me.grpTroubleshooting.Size = New System.Drawing.Size(518, 169)
        Me.grpTroubleshooting.TabIndex = 7
        Me.grpTroubleshooting.TabStop = False
        Me.grpTroubleshooting.Text = "Troubleshooting"
        '
        'SettingsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Text = Localizator.SG.Tr("", 1562)
        Me.Controls.Add(Me.grpScripts)
        Me.Controls.Add(Me.grpTroubleshooting)
        Me.Name = "grpScripts"
        Me.Size = New System.Drawing.Size(524, 397)
        Me.Controls.SetChildIndex(Me.grpTroubleshooting, 0)
        Me.Controls.SetChildIndex(Me.grpScripts, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
