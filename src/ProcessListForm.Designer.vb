Partial Class ProcessListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents CHPID As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHProcessName As System.Windows.Forms.ColumnHeader
    Friend WithEvents livKillProcessList As System.Windows.Forms.ListView

    Private Sub InitializeComponent()
        Me.livKillProcessList = New System.Windows.Forms.ListView()
        Me.CHProcessName = New System.Windows.Forms.ColumnHeader()
        Me.CHPID = New System.Windows.Forms.ColumnHeader()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'livKillProcessList
        '
        Me.livKillProcessList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHProcessName, Me.CHPID})
        Me.livKillProcessList.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.livKillProcessList.Location = New System.Drawing.Point(15, 10)
        Me.livKillProcessList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.livKillProcessList.MultiSelect = False
        Me.livKillProcessList.Name = "livKillProcessList"
        Me.livKillProcessList.Size = New System.Drawing.Size(346, 283)
        Me.livKillProcessList.TabIndex = 0
        Me.livKillProcessList.UseCompatibleStateImageBehavior = False
        Me.livKillProcessList.View = System.Windows.Forms.View.Details
        '
        'CHProcessName
        '
        Me.CHProcessName.Text = Localizator.SG.Tr("", 1714)
        Me.CHProcessName.Width = 120
        '
        'CHPID
        '
        Me.CHPID.Text = "PID"
        Me.CHPID.Width = 87
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(205, 300)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 1
        Me.btnDelete.Text = Localizator.SG.Tr("", 1221)
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(286, 300)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = Localizator.SG.Tr("", 1068)
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'KillProcessList
        '
        Me.ClientSize = New System.Drawing.Size(364, 331)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.livKillProcessList)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "KillProcessList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KillProcessList"
        Me.ResumeLayout(False)

    End Sub
End Class
