Partial Class TaskListPanel

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim listViewItem1 As New System.Windows.Forms.ListViewItem("")
        Dim listViewItem2 As New System.Windows.Forms.ListViewItem("")
        Dim listViewItem3 As New System.Windows.Forms.ListViewItem("")
        Dim listViewItem4 As New System.Windows.Forms.ListViewItem("")
        Dim listViewItem5 As New System.Windows.Forms.ListViewItem("")
        Dim listViewItem6 As New System.Windows.Forms.ListViewItem("")
        Dim listViewItem7 As New System.Windows.Forms.ListViewItem("")
        Me.buttonResults = New DevExpress.XtraEditors.SimpleButton()
        Me.buttonExtremeMode = New DevExpress.XtraEditors.SimpleButton()
        Me.btnApplySelection = New DevExpress.XtraEditors.SimpleButton()
        Me.lvupdown = New ItemListView()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.Column24 = New System.Windows.Forms.ColumnHeader()
        Me.colItemTime = New System.Windows.Forms.ColumnHeader()
        Me.Column9 = New System.Windows.Forms.ColumnHeader()
        Me.Column2 = New System.Windows.Forms.ColumnHeader()
        Me.lblTweaksFilter = New DevExpress.XtraEditors.LabelControl()
        Me._lvfilter = New ItemListView()
        Me.Column3 = New System.Windows.Forms.ColumnHeader()
        Me.colGroupCategory = New System.Windows.Forms.ColumnHeader()
        Me.Column5 = New System.Windows.Forms.ColumnHeader()
        Me.colGroupCount = New System.Windows.Forms.ColumnHeader()
        Me.colGroupShare = New System.Windows.Forms.ColumnHeader()
        Me.Column7 = New System.Windows.Forms.ColumnHeader()
        Me.Column8 = New System.Windows.Forms.ColumnHeader()
        Me.Column1 = New System.Windows.Forms.ColumnHeader()
        Me.btnUndoChanges = New ActionButton()
        Me.SuspendLayout()
        ' 
        ' TitleLabel
        ' 
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Size = New System.Drawing.Size(863, 18)
        Me.TitleLabel.Text = ""
        ' 
        ' buttonResults
        ' 
        Me.buttonResults.Location = New System.Drawing.Point(6, 30)
        Me.buttonResults.LookAndFeel.SkinName = "Black"
        Me.buttonResults.LookAndFeel.UseDefaultLookAndFeel = False
        Me.buttonResults.Name = "buttonResults"
        Me.buttonResults.Size = New System.Drawing.Size(157, 31)
        Me.buttonResults.TabIndex = 30
        Me.buttonResults.Text = "buttonResults"
        ' 
        ' buttonExtremeMode
        ' 
        Me.buttonExtremeMode.Location = New System.Drawing.Point(208, 30)
        Me.buttonExtremeMode.LookAndFeel.SkinName = "McSkin"
        Me.buttonExtremeMode.LookAndFeel.UseDefaultLookAndFeel = False
        Me.buttonExtremeMode.Name = "buttonFavorites"
        Me.buttonExtremeMode.Size = New System.Drawing.Size(168, 31)
        Me.buttonExtremeMode.TabIndex = 31
        Me.buttonExtremeMode.Text = "buttonFavorites"
        ' 
        ' btnApplySelection
        ' 
        Me.btnApplySelection.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnApplySelection.Enabled = False
        Me.btnApplySelection.Location = New System.Drawing.Point(701, 30)
        Me.btnApplySelection.LookAndFeel.SkinName = "Blue"
        Me.btnApplySelection.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnApplySelection.Name = "btnApplySelection"
        Me.btnApplySelection.Size = New System.Drawing.Size(157, 31)
        Me.btnApplySelection.TabIndex = 32
        Me.btnApplySelection.Text = "btnApplySelection"
        ' 
        ' lvupdown
        ' 
        Me.lvupdown.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lvupdown.BackColor = System.Drawing.SystemColors.Window
        Me.lvupdown.CheckBoxes = True
        Me.lvupdown.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.Column24, Me.colItemTime, Me.Column9, Me.Column2})
        Me.lvupdown.FullRowSelect = True
        Me.lvupdown.HighlightBackColor = System.Drawing.SystemColors.Highlight
        Me.lvupdown.HighlightForeColor = System.Drawing.SystemColors.HighlightText
        Me.lvupdown.Location = New System.Drawing.Point(6, 315)
        Me.lvupdown.Name = "lvupdown"
        Me.lvupdown.Size = New System.Drawing.Size(852, 175)
        Me.lvupdown.TabIndex = 67
        Me.lvupdown.ThemeBackColor = System.Drawing.SystemColors.Control
        Me.lvupdown.UseCompatibleStateImageBehavior = False
        AddHandler Me.lvupdown.ColumnClick, AddressOf Me.lvupdown_ColumnClick
        AddHandler Me.lvupdown.Resize, AddressOf Me.lvupdown_Resize
        ' 
        ' columnHeader1
        ' 
        Me.columnHeader1.Text = "!"
        Me.columnHeader1.Width = 24
        ' 
        ' Column24
        ' 
        Me.Column24.Text = "Tweak"
        Me.Column24.Width = 291
        ' 
        ' colItemTime
        ' 
        Me.colItemTime.Text = "Time"
        Me.colItemTime.Width = 71
        Me.colItemTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        ' Column9
        ' 
        Me.Column9.Text = "State"
        Me.Column9.Width = 116
        ' 
        ' Column2
        ' 
        Me.Column2.Text = "Gain"
        Me.Column2.Width = 307
        ' 
        ' lblTweaksFilter
        ' 
        Me.lblTweaksFilter.Location = New System.Drawing.Point(19, 296)
        Me.lblTweaksFilter.Name = "lblTweaksFilter"
        Me.lblTweaksFilter.Size = New System.Drawing.Size(32, 13)
        Me.lblTweaksFilter.TabIndex = 66
        Me.lblTweaksFilter.Text = "Filters"
        ' 
        ' _lvfilter
        ' 
        Me._lvfilter.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me._lvfilter.BackColor = System.Drawing.SystemColors.Window
        Me._lvfilter.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Column3, Me.colGroupCategory, Me.Column5, Me.colGroupCount, Me.colGroupShare, Me.Column7, Me.Column8, Me.Column1})
        Me._lvfilter.FullRowSelect = True
        Me._lvfilter.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me._lvfilter.HighlightBackColor = System.Drawing.SystemColors.Highlight
        Me._lvfilter.HighlightForeColor = System.Drawing.SystemColors.HighlightText
        Me._lvfilter.Items.AddRange(New System.Windows.Forms.ListViewItem() {listViewItem1, listViewItem2, listViewItem3, listViewItem4, listViewItem5, listViewItem6, listViewItem7})
        Me._lvfilter.Location = New System.Drawing.Point(6, 64)
        Me._lvfilter.Name = "_lvfilter"
        Me._lvfilter.OneClickUnCheckOtherItems = 25
        Me._lvfilter.Size = New System.Drawing.Size(852, 218)
        Me._lvfilter.TabIndex = 65
        Me._lvfilter.ThemeBackColor = System.Drawing.SystemColors.Control
        Me._lvfilter.UseCompatibleStateImageBehavior = False
        AddHandler Me._lvfilter.Resize, AddressOf Me._lvfilter_Resize
        ' 
        ' Column3
        ' 
        Me.Column3.Text = "Group"
        Me.Column3.Width = 76
        ' 
        ' colGroupCategory
        ' 
        Me.colGroupCategory.Text = "Category"
        Me.colGroupCategory.Width = 92
        ' 
        ' Column5
        ' 
        Me.Column5.Text = "Region"
        Me.Column5.Width = 76
        ' 
        ' colGroupCount
        ' 
        Me.colGroupCount.Text = "Tweak"
        Me.colGroupCount.Width = 295
        ' 
        ' colGroupShare
        ' 
        Me.colGroupShare.Text = "Gain"
        Me.colGroupShare.Width = 80
        ' 
        ' Column7
        ' 
        Me.Column7.Text = "Risk"
        Me.Column7.Width = 80
        ' 
        ' Column8
        ' 
        Me.Column8.Text = "Time"
        Me.Column8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Column8.Width = 72
        ' 
        ' Column1
        ' 
        Me.Column1.Text = "Auto revert"
        Me.Column1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Column1.Width = 70
        ' 
        ' btnUndoChanges
        ' 
        Me.btnUndoChanges.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnUndoChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUndoChanges.Location = New System.Drawing.Point(701, 283)
        Me.btnUndoChanges.LookAndFeel.SkinName = "McSkin"
        Me.btnUndoChanges.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnUndoChanges.Name = "btnUndoChanges"
        Me.btnUndoChanges.Size = New System.Drawing.Size(157, 31)
        Me.btnUndoChanges.TabIndex = 68
        Me.btnUndoChanges.Text = "btnUndoChanges"
        ' 
        ' Optimizator
        ' 
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        Me.Caption = ""
        Me.Controls.Add(Me.btnUndoChanges)
        Me.Controls.Add(Me.lvupdown)
        Me.Controls.Add(Me.lblTweaksFilter)
        Me.Controls.Add(Me._lvfilter)
        Me.Controls.Add(Me.buttonResults)
        Me.Controls.Add(Me.buttonExtremeMode)
        Me.Controls.Add(Me.btnApplySelection)
        Me.Name = "Optimizator"
        Me.Size = New System.Drawing.Size(863, 493)
        Me.Controls.SetChildIndex(Me.btnApplySelection, 0)
        Me.Controls.SetChildIndex(Me.buttonExtremeMode, 0)
        Me.Controls.SetChildIndex(Me.buttonResults, 0)
        Me.Controls.SetChildIndex(Me.TitleLabel, 0)
        Me.Controls.SetChildIndex(Me._lvfilter, 0)
        Me.Controls.SetChildIndex(Me.lblTweaksFilter, 0)
        Me.Controls.SetChildIndex(Me.lvupdown, 0)
        Me.Controls.SetChildIndex(Me.btnUndoChanges, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend buttonResults As DevExpress.XtraEditors.SimpleButton
    Friend buttonExtremeMode As DevExpress.XtraEditors.SimpleButton
    Friend btnApplySelection As DevExpress.XtraEditors.SimpleButton
    Friend lvupdown As ItemListView
    Friend columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend Column24 As System.Windows.Forms.ColumnHeader
    Friend colItemTime As System.Windows.Forms.ColumnHeader
    Friend Column9 As System.Windows.Forms.ColumnHeader
    Friend Column2 As System.Windows.Forms.ColumnHeader
    Friend lblTweaksFilter As DevExpress.XtraEditors.LabelControl
    Friend _lvfilter As ItemListView
    Friend Column3 As System.Windows.Forms.ColumnHeader
    Friend colGroupCategory As System.Windows.Forms.ColumnHeader
    Friend Column5 As System.Windows.Forms.ColumnHeader
    Friend colGroupCount As System.Windows.Forms.ColumnHeader
    Friend colGroupShare As System.Windows.Forms.ColumnHeader
    Friend Column7 As System.Windows.Forms.ColumnHeader
    Friend Column8 As System.Windows.Forms.ColumnHeader
    Friend Column1 As System.Windows.Forms.ColumnHeader
    Friend btnUndoChanges As ActionButton
End Class
