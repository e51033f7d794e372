Partial Class InputDialog
    Inherits DevExpress.XtraEditors.XtraForm

    ' necessary members.
    ' Visual elements
    '================================================================================================================
    Private components As System.ComponentModel.IContainer
    Private cmdCancel As DevExpress.XtraEditors.SimpleButton
    Private cmdOK As DevExpress.XtraEditors.SimpleButton
    Public InputEdit As DevExpress.XtraEditors.TextEdit

    ' clean up the forms code.
    '================================================================================================================
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' initialize components.
    '================================================================================================================
    Private Sub InitializeComponent()
        Me.cmdOK = New DevExpress.XtraEditors.SimpleButton
        Me.InputEdit = New DevExpress.XtraEditors.TextEdit
        Me.cmdCancel = New DevExpress.XtraEditors.SimpleButton
        CType(Me.InputEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdOK.Location = New System.Drawing.Point(247, 61)
        Me.cmdOK.LookAndFeel.SkinName = "Dark Side"
        Me.cmdOK.LookAndFeel.UseDefaultLookAndFeel = False
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(136, 28)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = Localizator.SG.Tr("", 1269)
        '
        'InputEdit
        '
        Me.InputEdit.Location = New System.Drawing.Point(12, 17)
        Me.InputEdit.Name = "textbox"
        Me.InputEdit.Size = New System.Drawing.Size(458, 21)
        Me.InputEdit.TabIndex = 3
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(92, 61)
        Me.cmdCancel.LookAndFeel.SkinName = "Blue"
        Me.cmdCancel.LookAndFeel.UseDefaultLookAndFeel = False
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(136, 28)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = Localizator.SG.Tr("", 1016)
        AddHandler Me.cmdCancel.Click, AddressOf Me.cmdCancel_Click
        '
        'InputDialog
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(482, 105)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.InputEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.LookAndFeel.SkinName = "Flat"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfirmationDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Localizator.SG.Tr("", 1563)
        CType(Me.InputEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
