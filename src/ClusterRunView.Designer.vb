Partial Class ClusterRunView
    Inherits BaseForm2

    ' Переопределяет метод Dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me._treeInfoLabel = New System.Windows.Forms.Label()
        Me._timeInfoLabel = New System.Windows.Forms.Label()
        Me.lblPrevAct = New System.Windows.Forms.Label()
        _fixedLabel = New System.Windows.Forms.Label()
        Me.lblAcName = New System.Windows.Forms.Label()
        Me._glControl = New HeatGrid()
        Me.btnPause = New DevExpress.XtraEditors.SimpleButton()
        Me.listWithDrives = New ItemListView()
        _columnHeader1 = New System.Windows.Forms.ColumnHeader()
        _driveColumn = New System.Windows.Forms.ColumnHeader()
        _progressColumn = New System.Windows.Forms.ColumnHeader()
        _actionColumn = New System.Windows.Forms.ColumnHeader()
        _rateColumn = New System.Windows.Forms.ColumnHeader()
        _remainingTimeColumn = New System.Windows.Forms.ColumnHeader()
        _lastProgressColumn = New System.Windows.Forms.ColumnHeader()
        _errorStatusColumn = New System.Windows.Forms.ColumnHeader()
        Me.simpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me._analyzeBtn = New DevExpress.XtraEditors.SimpleButton()
        Me._showRepBtn = New DevExpress.XtraEditors.CheckEdit()
        CType(Me._showRepBtn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'captionLabel
        '
        Me.CaptionLabel.Location = New System.Drawing.Point(0, 0)
        Me.CaptionLabel.Size = New System.Drawing.Size(671, 18)
        Me.CaptionLabel.Text = "Defragmentator"
        '
        '_treeInfoLabel
        '
        Me._treeInfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._treeInfoLabel.AutoEllipsis = True
        Me._treeInfoLabel.Location = New System.Drawing.Point(3, 245)
        Me._treeInfoLabel.Name = "_treeInfoLabel"
        Me._treeInfoLabel.Size = New System.Drawing.Size(579, 16)
        Me._treeInfoLabel.TabIndex = 10
        Me._treeInfoLabel.Text = "Structure of file system"
        '
        '_timeInfoLabel
        '
        Me._timeInfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._timeInfoLabel.AutoEllipsis = True
        Me._timeInfoLabel.Location = New System.Drawing.Point(3, 261)
        Me._timeInfoLabel.Name = "_timeInfoLabel"
        Me._timeInfoLabel.Size = New System.Drawing.Size(175, 13)
        Me._timeInfoLabel.TabIndex = 9
        Me._timeInfoLabel.Text = "Time"
        '
        'lblPrevAct
        '
        Me.lblPrevAct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrevAct.AutoEllipsis = True
        Me.lblPrevAct.Location = New System.Drawing.Point(115, 229)
        Me.lblPrevAct.Name = "lblPrevAct"
        Me.lblPrevAct.Size = New System.Drawing.Size(567, 16)
        Me.lblPrevAct.TabIndex = 8
        Me.lblPrevAct.Text = "Files Cleaning"
        '
        'lblCurAct
        '
        _fixedLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        _fixedLabel.AutoEllipsis = True
        _fixedLabel.AutoSize = True
        _fixedLabel.Location = New System.Drawing.Point(3, 213)
        _fixedLabel.Name = "lblCurAct"
        _fixedLabel.Size = New System.Drawing.Size(82, 13)
        _fixedLabel.TabIndex = 22
        _fixedLabel.Text = "Last Action:"
        '
        'lblLABEL_NAME
        '
        Me.lblAcName.Location = New System.Drawing.Point(3, 229)
        Me.lblAcName.Name = "lblLABEL_NAME"
        Me.lblAcName.Size = New System.Drawing.Size(122, 16)
        Me.lblAcName.TabIndex = 24
        Me.lblAcName.Text = "Files Cleaning"
        '
        '_glControl
        '
        Me._glControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._glControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer))
        Me._glControl.Cursor = System.Windows.Forms.Cursors.Default
        Me._glControl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me._glControl.Location = New System.Drawing.Point(6, 282)
        Me._glControl.Name = "_glControl"
        Me._glControl.Size = New System.Drawing.Size(660, 143)
        Me._glControl.TabIndex = 27
        AddHandler Me._glControl.Resize, AddressOf Me.ReaspectGlControl
        '
        'pauseButton
        '
        Me.btnPause.Appearance.Options.UseForeColor = True
        Me.btnPause.Location = New System.Drawing.Point(6, 27)
        Me.btnPause.LookAndFeel.SkinName = "Office 2010 Silver"
        Me.btnPause.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnPause.Name = "pauseButton"
        Me.btnPause.Size = New System.Drawing.Size(157, 31)
        Me.btnPause.TabIndex = 29
        Me.btnPause.Text = "Pause"
        '
        'listWithDrives
        '
        Me.listWithDrives.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listWithDrives.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {_columnHeader1, _driveColumn, _progressColumn, _actionColumn, _rateColumn, _remainingTimeColumn, _lastProgressColumn, _errorStatusColumn})
        Me.listWithDrives.FullRowSelect = True
        Me.listWithDrives.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listWithDrives.HighlightBackColor = System.Drawing.SystemColors.Highlight
        Me.listWithDrives.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Me.listWithDrives.Location = New System.Drawing.Point(6, 64)
        Me.listWithDrives.Name = "listWithDrives"
        Me.listWithDrives.Size = New System.Drawing.Size(660, 135)
        Me.listWithDrives.TabIndex = 30
        Me.listWithDrives.TextColor = System.Drawing.SystemColors.Control
        Me.listWithDrives.UseCompatibleStateImageBehavior = False
        AddHandler Me.listWithDrives.Resize, AddressOf Me.ResizeProgressBar
        '
        '_columnHeader1
        '
        _columnHeader1.Text = ""
        _columnHeader1.Width = 23
        '
        '_driveColumn
        '
        _driveColumn.Text = "Drive"
        _driveColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        _driveColumn.Width = 33
        '
        '_progressColumn
        '
        _progressColumn.Text = "Progress"
        _progressColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        _progressColumn.Width = 66
        '
        '_actionColumn
        '
        _actionColumn.Text = "Data"
        _actionColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        _actionColumn.Width = 83
        '
        '_rateColumn
        '
        _rateColumn.Text = "Speed"
        _rateColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        _rateColumn.Width = 88
        '
        '_remainingTimeColumn
        '
        _remainingTimeColumn.Text = "Remaining Time"
        _remainingTimeColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        _remainingTimeColumn.Width = 103
        '
        '_lastProgressColumn
        '
        _lastProgressColumn.Text = "Last Progress"
        _lastProgressColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        _lastProgressColumn.Width = 133
        '
        '_errorStatusColumn
        '
        _errorStatusColumn.Text = "Status"
        _errorStatusColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        _errorStatusColumn.Width = 112
        '
        'btnStop
        '
        Me.simpleButton1.Appearance.Options.UseForeColor = True
        Me.simpleButton1.Location = New System.Drawing.Point(184, 27)
        Me.simpleButton1.LookAndFeel.SkinName = "Office 2010 Black"
        Me.simpleButton1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.simpleButton1.Name = "btnStop"
        Me.simpleButton1.Size = New System.Drawing.Size(157, 31)
        Me.simpleButton1.TabIndex = 31
        Me.simpleButton1.Text = "Stop"
        AddHandler Me.simpleButton1.Click, AddressOf Me.AnalysisClick
        '
        '_analyzeBtn
        '
        Me._analyzeBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._analyzeBtn.Location = New System.Drawing.Point(509, 245)
        Me._analyzeBtn.LookAndFeel.SkinName = "Office 2010 Black"
        Me._analyzeBtn.LookAndFeel.UseDefaultLookAndFeel = False
        Me._analyzeBtn.Name = "_analyzeBtn"
        Me._analyzeBtn.Size = New System.Drawing.Size(157, 31)
        Me._analyzeBtn.TabIndex = 32
        Me._analyzeBtn.Text = "Analyze"
        AddHandler Me._analyzeBtn.Click, AddressOf Me.analyzeButton_Click
        '
        'ShowRepBtn
        '
        Me._showRepBtn.Location = New System.Drawing.Point(365, 39)
        Me._showRepBtn.Name = "ShowRepBtn"
        Me._showRepBtn.Properties.Caption = "Show report upon completion"
        Me._showRepBtn.Size = New System.Drawing.Size(301, 19)
        Me._showRepBtn.TabIndex = 33
        '
        'ClusterRunView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Title = "12.1.3"
        Me.Controls.Add(Me._showRepBtn)
        Me.Controls.Add(Me._analyzeBtn)
        Me.Controls.Add(Me.simpleButton1)
        Me.Controls.Add(Me.listWithDrives)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me._glControl)
        Me.Controls.Add(Me.lblPrevAct)
        Me.Controls.Add(Me.lblAcName)
        Me.Controls.Add(_fixedLabel)
        Me.Controls.Add(Me._treeInfoLabel)
        Me.Controls.Add(Me._timeInfoLabel)
        Me.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Name = "ClusterRunView"
        Me.Size = New System.Drawing.Size(671, 459)
        Me.Controls.SetChildIndex(Me.CaptionLabel, 0)
        Me.Controls.SetChildIndex(Me._timeInfoLabel, 0)
        Me.Controls.SetChildIndex(Me._treeInfoLabel, 0)
        Me.Controls.SetChildIndex(_fixedLabel, 0)
        Me.Controls.SetChildIndex(Me.lblAcName, 0)
        Me.Controls.SetChildIndex(Me.lblPrevAct, 0)
        Me.Controls.SetChildIndex(Me._glControl, 0)
        Me.Controls.SetChildIndex(Me.btnPause, 0)
        Me.Controls.SetChildIndex(Me.listWithDrives, 0)
        Me.Controls.SetChildIndex(Me.simpleButton1, 0)
        Me.Controls.SetChildIndex(Me._analyzeBtn, 0)
        Me.Controls.SetChildIndex(Me._showRepBtn, 0)
        CType(Me._showRepBtn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private _treeInfoLabel As System.Windows.Forms.Label
    Private _timeInfoLabel As System.Windows.Forms.Label
    Private lblPrevAct As System.Windows.Forms.Label
    Private _fixedLabel As System.Windows.Forms.Label
    Private lblAcName As System.Windows.Forms.Label
    Private _showRepBtn As DevExpress.XtraEditors.CheckEdit
    Private _glControl As HeatGrid
    Private btnPause As DevExpress.XtraEditors.SimpleButton
    Private listWithDrives As ItemListView
    Private _columnHeader1 As System.Windows.Forms.ColumnHeader
    Private _driveColumn As System.Windows.Forms.ColumnHeader
    Private _progressColumn As System.Windows.Forms.ColumnHeader
    Private _actionColumn As System.Windows.Forms.ColumnHeader
    Private _rateColumn As System.Windows.Forms.ColumnHeader
    Private _remainingTimeColumn As System.Windows.Forms.ColumnHeader
    Private _lastProgressColumn As System.Windows.Forms.ColumnHeader
    Private _errorStatusColumn As System.Windows.Forms.ColumnHeader
    Private simpleButton1 As DevExpress.XtraEditors.SimpleButton
    Private _analyzeBtn As DevExpress.XtraEditors.SimpleButton

End Class
