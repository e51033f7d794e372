Partial Class OptionsPanel
    Inherits BaseForm2

    'Overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private lnkDelete As System.Windows.Forms.LinkLabel
    Private lnkScan As System.Windows.Forms.LinkLabel
    Private lnkAbout As System.Windows.Forms.LinkLabel
    Private lstEntries As System.Windows.Forms.ListBox

    Private Sub InitializeComponent()
        Me.lnkDelete = New System.Windows.Forms.LinkLabel()
        Me.lnkScan = New System.Windows.Forms.LinkLabel()
        Me.lnkAbout = New System.Windows.Forms.LinkLabel()
        Me.lstEntries = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'TopBanner
        '
        Me.TopBanner.Location = New System.Drawing.Point(0, 0)
        Me.TopBanner.Size = New System.Drawing.Size(528, 18)
        Me.TopBanner.Text = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
        '
        'lnkDelete
        '
        Me.lnkDelete.AutoSize = True
        Me.lnkDelete.Location = New System.Drawing.Point(18, 33)
        Me.lnkDelete.Name = "lnkDelete"
        Me.lnkDelete.Size = New System.Drawing.Size(41, 13)
        Me.lnkDelete.TabIndex = 6
        Me.lnkDelete.TabStop = True
        Me.lnkDelete.Text = Localizator.SG.Tr("Delete", 1589, New Object() {})
        '
        'lnkScan
        '
        Me.lnkScan.AutoSize = True
        Me.lnkScan.Location = New System.Drawing.Point(107, 33)
        Me.lnkScan.Name = "lnkScan"
        Me.lnkScan.Size = New System.Drawing.Size(43, 13)
        Me.lnkScan.TabIndex = 7
        Me.lnkScan.TabStop = True
        Me.lnkScan.Text = Localizator.SG.Tr("Scan", 1298, New Object() {})
        '
        'lnkAbout
        '
        Me.lnkAbout.AutoSize = True
        Me.lnkAbout.Location = New System.Drawing.Point(396, 33)
        Me.lnkAbout.Name = "lnkAbout"
        Me.lnkAbout.Size = New System.Drawing.Size(55, 13)
        Me.lnkAbout.TabIndex = 8
        Me.lnkAbout.TabStop = True
        Me.lnkAbout.Text = "About"
        '
        'lstEntries
        '
        Me.lstEntries.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.lstEntries.FormattingEnabled = True
        Me.lstEntries.Items.AddRange(New Object() {"Name", "Manufacturer", "Description", "Version", "Status", "Type", StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 0), StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 7)})
        Me.lstEntries.Location = New System.Drawing.Point(151, 177)
        Me.lstEntries.Name = "lstEntries"
        Me.lstEntries.Size = New System.Drawing.Size(120, 95)
        Me.lstEntries.TabIndex = 9
        '
        'OptionsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        MyBase.Caption = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
        Me.Controls.Add(Me.lstEntries)
        Me.Controls.Add(Me.lnkDelete)
        Me.Controls.Add(Me.lnkAbout)
        Me.Controls.Add(Me.lnkScan)
        Me.Name = "OptionsPanel"
        Me.Size = New System.Drawing.Size(526, 397)
        Me.Controls.SetChildIndex(Me.lnkScan, 0)
        Me.Controls.SetChildIndex(Me.lnkAbout, 0)
        Me.Controls.SetChildIndex(Me.lnkDelete, 0)
        Me.Controls.SetChildIndex(Me.lstEntries, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
