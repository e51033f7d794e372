Partial Class SettingsPanel
    Inherits BaseForm2

    ' Data
    '============================================================================================================
    Private components As System.ComponentModel.IContainer
    Private grpScripts As System.Windows.Forms.GroupBox
    Private GroupBox1 As System.Windows.Forms.GroupBox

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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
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
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(3, 225)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(518, 169)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Troubleshooting"
        '
        'SettingsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Text = Localizator.SG.Tr("", 1562)
        Me.Controls.Add(Me.grpScripts)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "grpScripts"
        Me.Size = New System.Drawing.Size(524, 397)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.grpScripts, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
