Partial Class TweakOptionsForm
    Inherits BaseForm

    '''<summary>
    '''Required designer variable.
    '''</summary>
    Private components As System.ComponentModel.IContainer = Nothing

    '''<summary>
    '''Clean up any resources being used.
    '''</summary>
    '''<param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private tweakCheckBox4 As CheckEditor
    Private tweakCheckBox3 As CheckEditor
    Private tweakCheckBox2 As CheckEditor
    Private tweakCheckBox5 As CheckEditor
    Private tweakCheckBox6 As CheckEditor
    Private tweakCheckBox1 As CheckEditor
    Private okButton As DevExpress.XtraEditors.SimpleButton
    Private optionsGroup As DevExpress.XtraEditors.GroupControl

    Private Sub InitializeComponent()
        Me.okButton = New DevExpress.XtraEditors.SimpleButton()
        Me.optionsGroup = New DevExpress.XtraEditors.GroupControl()
        Me.tweakCheckBox1 = New CheckEditor()
        Me.tweakCheckBox4 = New CheckEditor()
        Me.tweakCheckBox2 = New CheckEditor()
        Me.tweakCheckBox5 = New CheckEditor()
        Me.tweakCheckBox3 = New CheckEditor()
        Me.tweakCheckBox6 = New CheckEditor()
        Me.MainPanel.SuspendLayout()
        CType(Me.optionsGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.optionsGroup.SuspendLayout()
        CType(Me.tweakCheckBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tweakCheckBox4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tweakCheckBox2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tweakCheckBox5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tweakCheckBox3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tweakCheckBox6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.Controls.Add(Me.optionsGroup)
        Me.MainPanel.Controls.Add(Me.okButton)
        Me.MainPanel.Size = New System.Drawing.Size(442, 179)
        '
        'okButton
        '
        Me.okButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.okButton.Location = New System.Drawing.Point(277, 140)
        Me.okButton.LookAndFeel.SkinName = "Blue"
        Me.okButton.LookAndFeel.UseDefaultLookAndFeel = False
        Me.okButton.Name = "simpleButton1"
        Me.okButton.Size = New System.Drawing.Size(153, 30)
        Me.okButton.TabIndex = 7
        Me.okButton.Text = "simpleButton1"
        AddHandler Me.okButton.Click, AddressOf Me.okButton_Click
        '
        'optionsGroup
        '
        Me.optionsGroup.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optionsGroup.Controls.Add(Me.tweakCheckBox1)
        Me.optionsGroup.Controls.Add(Me.tweakCheckBox4)
        Me.optionsGroup.Controls.Add(Me.tweakCheckBox2)
        Me.optionsGroup.Controls.Add(Me.tweakCheckBox5)
        Me.optionsGroup.Controls.Add(Me.tweakCheckBox3)
        Me.optionsGroup.Controls.Add(Me.tweakCheckBox6)
        Me.optionsGroup.Location = New System.Drawing.Point(12, 12)
        Me.optionsGroup.Name = "groupControl1"
        Me.optionsGroup.Size = New System.Drawing.Size(418, 118)
        Me.optionsGroup.TabIndex = 8
        Me.optionsGroup.Text = "groupControl1"
        '
        'tweakCheckBox1
        '
        Me.tweakCheckBox1.AutoSizeInLayoutControl = True
        Me.tweakCheckBox1.Inverted = False
        Me.tweakCheckBox1.Location = New System.Drawing.Point(12, 31)
        Me.tweakCheckBox1.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.tweakCheckBox1.Name = "autoSizeTweakCheckBox1"
        Me.tweakCheckBox1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.tweakCheckBox1.Properties.Caption = "autoSizeTweakCheckBox1"
        Me.tweakCheckBox1.Properties.LookAndFeel.SkinName = "Caramel"
        Me.tweakCheckBox1.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tweakCheckBox1.Size = New System.Drawing.Size(190, 19)
        Me.tweakCheckBox1.TabIndex = 6
        Me.tweakCheckBox1.Tweaker = Nothing
        Me.tweakCheckBox1.AutoApply = True
        AddHandler Me.tweakCheckBox1.CheckedChanged, AddressOf Me.tweakCheckBox1_CheckedChanged
        '
        'tweakCheckBox4
        '
        Me.tweakCheckBox4.AutoSizeInLayoutControl = True
        Me.tweakCheckBox4.Inverted = False
        Me.tweakCheckBox4.Location = New System.Drawing.Point(218, 81)
        Me.tweakCheckBox4.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.tweakCheckBox4.Name = "autoSizeTweakCheckBox4"
        Me.tweakCheckBox4.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.tweakCheckBox4.Properties.Caption = "autoSizeTweakCheckBox4"
        Me.tweakCheckBox4.Properties.LookAndFeel.SkinName = "DevExpress Style"
        Me.tweakCheckBox4.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tweakCheckBox4.Size = New System.Drawing.Size(195, 19)
        Me.tweakCheckBox4.TabIndex = 0
        Me.tweakCheckBox4.Tweaker = Nothing
        Me.tweakCheckBox4.AutoApply = True
        '
        'tweakCheckBox2
        '
        Me.tweakCheckBox2.AutoSizeInLayoutControl = True
        Me.tweakCheckBox2.Inverted = False
        Me.tweakCheckBox2.Location = New System.Drawing.Point(12, 56)
        Me.tweakCheckBox2.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.tweakCheckBox2.Name = "autoSizeTweakCheckBox2"
        Me.tweakCheckBox2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.tweakCheckBox2.Properties.Caption = "autoSizeTweakCheckBox2"
        Me.tweakCheckBox2.Properties.LookAndFeel.SkinName = "Money Twins"
        Me.tweakCheckBox2.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tweakCheckBox2.Size = New System.Drawing.Size(190, 19)
        Me.tweakCheckBox2.TabIndex = 1
        Me.tweakCheckBox2.Tweaker = Nothing
        Me.tweakCheckBox2.AutoApply = True
        '
        'tweakCheckBox5
        '
        Me.tweakCheckBox5.AutoSizeInLayoutControl = True
        Me.tweakCheckBox5.Inverted = False
        Me.tweakCheckBox5.Location = New System.Drawing.Point(12, 81)
        Me.tweakCheckBox5.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.tweakCheckBox5.Name = "autoSizeTweakCheckBox5"
        Me.tweakCheckBox5.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.tweakCheckBox5.Properties.Caption = "autoSizeTweakCheckBox5"
        Me.tweakCheckBox5.Properties.LookAndFeel.SkinName = "Caramel"
        Me.tweakCheckBox5.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tweakCheckBox5.Size = New System.Drawing.Size(190, 19)
        Me.tweakCheckBox5.TabIndex = 5
        Me.tweakCheckBox5.Tweaker = Nothing
        Me.tweakCheckBox5.AutoApply = True
        '
        'tweakCheckBox3
        '
        Me.tweakCheckBox3.AutoSizeInLayoutControl = True
        Me.tweakCheckBox3.Inverted = False
        Me.tweakCheckBox3.Location = New System.Drawing.Point(218, 31)
        Me.tweakCheckBox3.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.tweakCheckBox3.Name = "autoSizeTweakCheckBox3"
        Me.tweakCheckBox3.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.tweakCheckBox3.Properties.Caption = "autoSizeTweakCheckBox3"
        Me.tweakCheckBox3.Properties.LookAndFeel.SkinName = "MoneyTwins"
        Me.tweakCheckBox3.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tweakCheckBox3.Size = New System.Drawing.Size(195, 19)
        Me.tweakCheckBox3.TabIndex = 2
        Me.tweakCheckBox3.Tweaker = Nothing
        Me.tweakCheckBox3.AutoApply = True
        '
        'tweakCheckBox6
        '
        Me.tweakCheckBox6.AutoSizeInLayoutControl = True
        Me.tweakCheckBox6.Inverted = False
        Me.tweakCheckBox6.Location = New System.Drawing.Point(218, 56)
        Me.tweakCheckBox6.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.tweakCheckBox6.Name = "autoSizeTweakCheckBox6"
        Me.tweakCheckBox6.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.tweakCheckBox6.Properties.Caption = "autoSizeTweakCheckBox6"
        Me.tweakCheckBox6.Properties.LookAndFeel.SkinName = "Black"
        Me.tweakCheckBox6.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tweakCheckBox6.Size = New System.Drawing.Size(195, 19)
        Me.tweakCheckBox6.TabIndex = 3
        Me.tweakCheckBox6.Tweaker = Nothing
        Me.tweakCheckBox6.AutoApply = True
        '
        'TweakOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(442, 179)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InterfaceSettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "InterfaceSettingsForm"
        Me.MainPanel.ResumeLayout(False)
        CType(Me.optionsGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.optionsGroup.ResumeLayout(False)
        CType(Me.tweakCheckBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tweakCheckBox4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tweakCheckBox2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tweakCheckBox5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tweakCheckBox3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tweakCheckBox6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
