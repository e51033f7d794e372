Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If disposing AndAlso backImage IsNot Nothing Then backImage.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.btnClose = New ActionButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.llblRegForm = New System.Windows.Forms.LinkLabel()
        Me.lblRegTitle = New System.Windows.Forms.Label()
        Me.lblRegStatus = New System.Windows.Forms.Label()
        Me.lblRegisterTitle = New System.Windows.Forms.Label()
        Me.llblRegister = New System.Windows.Forms.LinkLabel()
        Me.llblSite = New System.Windows.Forms.LinkLabel()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblSiteTitle = New System.Windows.Forms.Label()
        Me.lblLicence = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(252, 257)
        Me.btnClose.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(140, 30)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = ""
        AddHandler Me.btnClose.Click, AddressOf Me.btnClose_Click
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(28, 43)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(215, 13)
        Me.lblTitle.TabIndex = 18
        Me.lblTitle.Text = ""
        '
        'llblRegForm
        '
        Me.llblRegForm.ActiveLinkColor = System.Drawing.Color.FromArgb(219, 84, 30)
        Me.llblRegForm.AutoSize = True
        Me.llblRegForm.BackColor = System.Drawing.Color.Transparent
        Me.llblRegForm.LinkColor = System.Drawing.Color.Yellow
        Me.llblRegForm.Location = New System.Drawing.Point(110, 76)
        Me.llblRegForm.Name = "llblRegForm"
        Me.llblRegForm.Size = New System.Drawing.Size(71, 13)
        Me.llblRegForm.TabIndex = 27
        Me.llblRegForm.TabStop = True
        Me.llblRegForm.Text = ""
        AddHandler Me.llblRegForm.LinkClicked, AddressOf Me.OpenReg
        '
        'lblRegTitle
        '
        Me.lblRegTitle.AutoSize = True
        Me.lblRegTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblRegTitle.ForeColor = System.Drawing.Color.White
        Me.lblRegTitle.Location = New System.Drawing.Point(28, 76)
        Me.lblRegTitle.Name = "lblRegTitle"
        Me.lblRegTitle.Size = New System.Drawing.Size(73, 13)
        Me.lblRegTitle.TabIndex = 25
        Me.lblRegTitle.Text = ""
        '
        'lblRegStatus
        '
        Me.lblRegStatus.AutoSize = True
        Me.lblRegStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblRegStatus.ForeColor = System.Drawing.Color.White
        Me.lblRegStatus.Location = New System.Drawing.Point(110, 76)
        Me.lblRegStatus.Name = "lblRegStatus"
        Me.lblRegStatus.Size = New System.Drawing.Size(65, 13)
        Me.lblRegStatus.TabIndex = 26
        Me.lblRegStatus.Text = ""
        '
        'lblRegisterTitle
        '
        Me.lblRegisterTitle.AutoSize = True
        Me.lblRegisterTitle.Location = New System.Drawing.Point(30, 122)
        Me.lblRegisterTitle.Name = "lblRegisterTitle"
        Me.lblRegisterTitle.Size = New System.Drawing.Size(74, 13)
        Me.lblRegisterTitle.TabIndex = 24
        Me.lblRegisterTitle.Text = ""
        '
        'llblRegister
        '
        Me.llblRegister.AutoSize = True
        Me.llblRegister.Location = New System.Drawing.Point(110, 122)
        Me.llblRegister.Name = "llblRegister"
        Me.llblRegister.Size = New System.Drawing.Size(120, 13)
        Me.llblRegister.TabIndex = 23
        Me.llblRegister.TabStop = True
        Me.llblRegister.Text = ""
        AddHandler Me.llblRegister.LinkClicked, AddressOf Me.OnRegister
        '
        'llblSite
        '
        Me.llblSite.AutoSize = True
        Me.llblSite.Location = New System.Drawing.Point(110, 104)
        Me.llblSite.Name = "llblSite"
        Me.llblSite.Size = New System.Drawing.Size(105, 13)
        Me.llblSite.TabIndex = 21
        Me.llblSite.TabStop = True
        Me.llblSite.Text = ""
        '
        'lblCopyright
        '
        Me.lblCopyright.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Location = New System.Drawing.Point(12, 274)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(224, 13)
        Me.lblCopyright.TabIndex = 19
        Me.lblCopyright.Text = ""
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.White
        Me.lblVersion.Location = New System.Drawing.Point(27, 14)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(217, 22)
        Me.lblVersion.TabIndex = 28
        Me.lblVersion.Text = ""
        '
        'lblSiteTitle
        '
        Me.lblSiteTitle.AutoSize = True
        Me.lblSiteTitle.Location = New System.Drawing.Point(52, 104)
        Me.lblSiteTitle.Name = "lblSiteTitle"
        Me.lblSiteTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblSiteTitle.TabIndex = 29
        Me.lblSiteTitle.Text = ""
        '
        'lblLicence
        '
        Me.lblLicence.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLicence.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLicence.Location = New System.Drawing.Point(12, 177)
        Me.lblLicence.Name = "lblLicence"
        Me.lblLicence.Size = New System.Drawing.Size(380, 71)
        Me.lblLicence.TabIndex = 30
        Me.lblLicence.Text = resources.GetString("lblLicence.Text")
        '
        'lblId
        '
        Me.lblId.Location = New System.Drawing.Point(12, 147)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(89, 16)
        Me.lblId.TabIndex = 31
        Me.lblId.Text = ""
        Me.lblId.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(112, 144)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(131, 20)
        Me.txtId.TabIndex = 32
        Me.txtId.Text = ""
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AboutForm
        '
        Me.AcceptButton = Me.btnClose
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(404, 299)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.lblLicence)
        Me.Controls.Add(Me.lblSiteTitle)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.llblRegForm)
        Me.Controls.Add(Me.lblRegTitle)
        Me.Controls.Add(Me.lblRegStatus)
        Me.Controls.Add(Me.lblRegisterTitle)
        Me.Controls.Add(Me.llblRegister)
        Me.Controls.Add(Me.llblSite)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private btnClose As ActionButton
    Private lblTitle As System.Windows.Forms.Label
    Private llblRegForm As System.Windows.Forms.LinkLabel
    Private lblRegTitle As System.Windows.Forms.Label
    Private lblRegStatus As System.Windows.Forms.Label
    Private lblRegisterTitle As System.Windows.Forms.Label
    Private llblRegister As System.Windows.Forms.LinkLabel
    Private llblSite As System.Windows.Forms.LinkLabel
    Private lblCopyright As System.Windows.Forms.Label
    Private lblVersion As System.Windows.Forms.Label
    Private lblSiteTitle As System.Windows.Forms.Label
    Private lblLicence As System.Windows.Forms.Label
    Private lblId As System.Windows.Forms.Label
    Private txtId As System.Windows.Forms.TextBox

End Class
