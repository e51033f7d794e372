<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoDialog
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.pictureBox1 = New PictureBox()
        Me.simpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.toggle = New CheckEditor()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.toggle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureBox1
        '
        Me.pictureBox1.Location = New System.Drawing.Point(-1, -1)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(540, 270)
        Me.pictureBox1.TabIndex = 0
        Me.pictureBox1.TabStop = False
        '
        'simpleButton1
        '
        Me.simpleButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.simpleButton1.Location = New System.Drawing.Point(388, 277)
        Me.simpleButton1.Name = "simpleButton1"
        Me.simpleButton1.Size = New System.Drawing.Size(139, 31)
        Me.simpleButton1.TabIndex = 3
        Me.simpleButton1.Text = "Закрыть"
        AddHandler Me.simpleButton1.Click, New System.EventHandler(AddressOf Me.simpleButton1_Click)
        '
        'toggle
        '
        Me.toggle.Inverted = False
        Me.toggle.Location = New System.Drawing.Point(12, 275)
        Me.toggle.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.toggle.Name = "toggle"
        Me.toggle.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.toggle.Properties.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.toggle.Properties.Appearance.Options.UseBackColor = True
        Me.toggle.Properties.Appearance.Options.UseForeColor = True
        Me.toggle.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.toggle.Properties.Caption = ""
        Me.toggle.Properties.LookAndFeel.SkinName = "Money Twins"
        Me.toggle.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.toggle.Size = New System.Drawing.Size(300, 19)
        Me.toggle.TabIndex = 2
        Me.toggle.Tweaker = Nothing
        Me.toggle.AutoApply = True
        '
        'TemperatureHelpForm
        '
        Me.AcceptButton = Me.simpleButton1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.simpleButton1
        Me.ClientSize = New System.Drawing.Size(539, 315)
        Me.Controls.Add(Me.simpleButton1)
        Me.Controls.Add(Me.toggle)
        Me.Controls.Add(Me.pictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TemperatureHelpForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Зачем нужен контроль?"
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.toggle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private pictureBox1 As PictureBox
    Private simpleButton1 As DevExpress.XtraEditors.SimpleButton
    Private toggle As CheckEditor

End Class
