<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoticePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHide = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAction = New DevExpress.XtraEditors.SimpleButton()
        Me.gbMain = New DevExpress.XtraEditors.GroupControl()
        Me.lblMessage = New System.Windows.Forms.Label()
        CType(Me.gbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHide
        '
        Me.btnHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHide.Location = New System.Drawing.Point(632, 3)
        Me.btnHide.LookAndFeel.SkinName = StringDecoder.DecodeString("", 0)
        Me.btnHide.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnHide.Name = StringDecoder.DecodeString("", 3)
        Me.btnHide.Size = New System.Drawing.Size(15, 15)
        Me.btnHide.TabIndex = 0
        Me.btnHide.ToolTip = StringDecoder.DecodeString("", 1)
        '
        'btnAction
        '
        Me.btnAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAction.Location = New System.Drawing.Point(502, 35)
        Me.btnAction.LookAndFeel.SkinName = StringDecoder.DecodeString("", 2)
        Me.btnAction.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnAction.Name = StringDecoder.DecodeString("", 4)
        Me.btnAction.Size = New System.Drawing.Size(145, 25)
        Me.btnAction.TabIndex = 1
        Me.btnAction.Text = StringDecoder.DecodeString("", 4)
        '
        'gbMain
        '
        Me.gbMain.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbMain.Appearance.Options.UseForeColor = True
        Me.gbMain.AppearanceCaption.Font = New System.Drawing.Font(StringDecoder.DecodeString("", 8), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMain.AppearanceCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbMain.AppearanceCaption.Options.UseFont = True
        Me.gbMain.AppearanceCaption.Options.UseForeColor = True
        Me.gbMain.Controls.Add(Me.btnAction)
        Me.gbMain.Controls.Add(Me.lblMessage)
        Me.gbMain.Controls.Add(Me.btnHide)
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain.Location = New System.Drawing.Point(0, 0)
        Me.gbMain.LookAndFeel.SkinName = StringDecoder.DecodeString("", 4)
        Me.gbMain.LookAndFeel.UseDefaultLookAndFeel = False
        Me.gbMain.Name = StringDecoder.DecodeString("", 1)
        Me.gbMain.Size = New System.Drawing.Size(652, 65)
        Me.gbMain.TabIndex = 4
        Me.gbMain.Text = StringDecoder.DecodeString("", 7)
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.Location = New System.Drawing.Point(3, 24)
        Me.lblMessage.Name = StringDecoder.DecodeString("", 4)
        Me.lblMessage.Size = New System.Drawing.Size(493, 39)
        Me.lblMessage.TabIndex = 2
        Me.lblMessage.Text = StringDecoder.DecodeString("", 3)
        '
        'NoticePanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Controls.Add(Me.gbMain)
        Me.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Name = StringDecoder.DecodeString("", 6)
        Me.Size = New System.Drawing.Size(652, 65)
        CType(Me.gbMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnHide As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAction As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gbMain As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblMessage As System.Windows.Forms.Label
End Class
