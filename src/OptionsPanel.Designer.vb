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

    Private cxButton1 As System.Windows.Forms.LinkLabel
    Private cxButton2 As System.Windows.Forms.LinkLabel
    Private cxButton3 As System.Windows.Forms.LinkLabel
    Private cxListBox1 As System.Windows.Forms.ListBox

    Private Sub InitializeComponent()
        Me.cxButton1 = New System.Windows.Forms.LinkLabel()
        Me.cxButton2 = New System.Windows.Forms.LinkLabel()
        Me.cxButton3 = New System.Windows.Forms.LinkLabel()
        Me.cxListBox1 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'TopBanner
        '
        Me.TopBanner.Location = New System.Drawing.Point(0, 0)
        Me.TopBanner.Size = New System.Drawing.Size(528, 18)
        Me.TopBanner.Text = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
        '
        'cxButton1
        '
        Me.cxButton1.AutoSize = True
        Me.cxButton1.Location = New System.Drawing.Point(18, 33)
        Me.cxButton1.Name = "cxButton1"
        Me.cxButton1.Size = New System.Drawing.Size(41, 13)
        Me.cxButton1.TabIndex = 6
        Me.cxButton1.TabStop = True
        Me.cxButton1.Text = Localizator.SG.Tr("Delete", 1589, New Object() {})
        '
        'cxButton2
        '
        Me.cxButton2.AutoSize = True
        Me.cxButton2.Location = New System.Drawing.Point(107, 33)
        Me.cxButton2.Name = "cxButton2"
        Me.cxButton2.Size = New System.Drawing.Size(43, 13)
        Me.cxButton2.TabIndex = 7
        Me.cxButton2.TabStop = True
        Me.cxButton2.Text = Localizator.SG.Tr("Scan", 1298, New Object() {})
        '
        'cxButton3
        '
        Me.cxButton3.AutoSize = True
        Me.cxButton3.Location = New System.Drawing.Point(396, 33)
        Me.cxButton3.Name = "cxButton3"
        Me.cxButton3.Size = New System.Drawing.Size(55, 13)
        Me.cxButton3.TabIndex = 8
        Me.cxButton3.TabStop = True
        Me.cxButton3.Text = "About"
        '
        'cxListBox1
        '
        Me.cxListBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.cxListBox1.FormattingEnabled = True
        Me.cxListBox1.Items.AddRange(New Object() {"Name", "Manufacturer", "Description", "Version", "Status", "Type", StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 0), StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 7)})
        Me.cxListBox1.Location = New System.Drawing.Point(151, 177)
        Me.cxListBox1.Name = "cxListBox1"
        Me.cxListBox1.Size = New System.Drawing.Size(120, 95)
        Me.cxListBox1.TabIndex = 9
        '
        'OptionsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        MyBase.Caption = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
        Me.Controls.Add(Me.cxListBox1)
        Me.Controls.Add(Me.cxButton1)
        Me.Controls.Add(Me.cxButton3)
        Me.Controls.Add(Me.cxButton2)
        Me.Name = "OptionsPanel"
        Me.Size = New System.Drawing.Size(526, 397)
        Me.Controls.SetChildIndex(Me.cxButton2, 0)
        Me.Controls.SetChildIndex(Me.cxButton3, 0)
        Me.Controls.SetChildIndex(Me.cxButton1, 0)
        Me.Controls.SetChildIndex(Me.cxListBox1, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
