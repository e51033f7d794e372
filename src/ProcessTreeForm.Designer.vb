Partial Public Class ProcessTreeForm
	''' <summary>
	''' Required designer variable.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Clean up any resources being used.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso (components IsNot Nothing) Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	#Region "Component Designer generated code"

	''' <summary>
	''' Required method for Designer support - do not modify
	''' the contents of this method with the code editor.
	''' </summary>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProcessTreeForm))
        Me.ProcessTree = New DevExpress.XtraTreeList.TreeList
        Me.treeListColumn_Obj = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_Id = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_Priority = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_State = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_User = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_File = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_Priority2 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_Name = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListColumn_Path = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.TreeListColumnWhitelist = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.imageList_ico = New System.Windows.Forms.ImageList(Me.components)
        Me.StateImages = New System.Windows.Forms.ImageList(Me.components)
        Me.barManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.bar_menu = New DevExpress.XtraBars.Bar
        Me.toolButton_refresh = New DevExpress.XtraBars.BarButtonItem
        Me.toolButton_openFolder = New DevExpress.XtraBars.BarButtonItem
        Me.toolButton_properties = New DevExpress.XtraBars.BarButtonItem
        Me.barSubItem_Process = New DevExpress.XtraBars.BarSubItem
        Me.barButtonItem_restart = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem_SetPriorityNormal = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem_SetPriorityHigh = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem_SetPriorityRealTime = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem_SetPriorityLow = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem_SetPriorityBelowNormal = New DevExpress.XtraBars.BarButtonItem
        Me.barSubItem_Restart = New DevExpress.XtraBars.BarSubItem
        Me.barButtonItem_autorun = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem_memoryWS = New DevExpress.XtraBars.BarButtonItem
        Me.barSubItem_files_folder = New DevExpress.XtraBars.BarSubItem
        Me.toolBtn_About = New DevExpress.XtraBars.BarButtonItem
        Me.toolBtn_Rights = New DevExpress.XtraBars.BarButtonItem
        Me.toolBtn_files_folder = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem_CheckAll = New DevExpress.XtraBars.BarButtonItem
        Me.MainMenu = New DevExpress.XtraBars.Bar
        Me.barAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barDock_Top = New DevExpress.XtraBars.BarDockControl
        Me.barDock_Bottom = New DevExpress.XtraBars.BarDockControl
        Me.barDock_Left = New DevExpress.XtraBars.BarDockControl
        Me.barDock_Right = New DevExpress.XtraBars.BarDockControl
        Me.barSubItem2 = New DevExpress.XtraBars.BarSubItem
        Me.barButtonItem4 = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem5 = New DevExpress.XtraBars.BarButtonItem
        Me.barButtonItem6 = New DevExpress.XtraBars.BarButtonItem
        Me.label_ProcessInfo = New System.Windows.Forms.Label
        Me.labelAdmStatus = New System.Windows.Forms.Label
        CType(Me.ProcessTree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopBanner
        '
        Me.TopBanner.Location = New System.Drawing.Point(0, 0)
        Me.TopBanner.Size = New System.Drawing.Size(909, 18)
        '
        'ProcessTree
        '
        Me.ProcessTree.AccessibleRole = System.Windows.Forms.AccessibleRole.ScrollBar
        Me.ProcessTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.ProcessTree.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.Empty.BackColor2 = System.Drawing.Color.White
        Me.ProcessTree.Appearance.Empty.Options.UseBackColor = True
        Me.ProcessTree.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.ProcessTree.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.EvenRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.EvenRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.ProcessTree.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.FocusedCell.Options.UseBackColor = True
        Me.ProcessTree.Appearance.FocusedCell.Options.UseForeColor = True
        Me.ProcessTree.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ProcessTree.Appearance.FocusedRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.FocusedRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.FocusedRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.FooterPanel.Options.UseBackColor = True
        Me.ProcessTree.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.FooterPanel.Options.UseForeColor = True
        Me.ProcessTree.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.GroupButton.Options.UseBackColor = True
        Me.ProcessTree.Appearance.GroupButton.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.GroupFooter.Options.UseBackColor = True
        Me.ProcessTree.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.GroupFooter.Options.UseForeColor = True
        Me.ProcessTree.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.ProcessTree.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.ProcessTree.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Gainsboro
        Me.ProcessTree.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProcessTree.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ProcessTree.Appearance.HorzLine.Options.UseBackColor = True
        Me.ProcessTree.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.OddRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.OddRow.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.OddRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ProcessTree.Appearance.Preview.Font = New System.Drawing.Font("Tahoma", 7.5!)
        Me.ProcessTree.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProcessTree.Appearance.Preview.Options.UseBackColor = True
        Me.ProcessTree.Appearance.Preview.Options.UseFont = True
        Me.ProcessTree.Appearance.Preview.Options.UseForeColor = True
        Me.ProcessTree.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.Row.BorderColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.Row.Options.UseBackColor = True
        Me.ProcessTree.Appearance.Row.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.Row.Options.UseForeColor = True
        Me.ProcessTree.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.ProcessTree.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.SelectedRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.SelectedRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.TreeLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProcessTree.Appearance.TreeLine.Options.UseBackColor = True
        Me.ProcessTree.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ProcessTree.Appearance.VertLine.Options.UseBackColor = True
        Me.ProcessTree.BestFitVisibleOnly = True
        Me.ProcessTree.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.treeListColumn_Obj, Me.treeListColumn_Id, Me.treeListColumn_Priority, Me.treeListColumn_State, Me.treeListColumn_User, Me.treeListColumn_File, Me.treeListColumn_Priority2, Me.treeListColumn_Name, Me.treeListColumn_Path, Me.TreeListColumnWhitelist})
        Me.ProcessTree.ColumnsImageList = Me.imageList_ico
        Me.ProcessTree.Location = New System.Drawing.Point(3, 69)
        Me.ProcessTree.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ProcessTree.Name = ""
        Me.ProcessTree.OptionsBehavior.Editable = False
        Me.ProcessTree.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.ProcessTree.OptionsView.EnableAppearanceEvenRow = True
        Me.ProcessTree.OptionsView.EnableAppearanceOddRow = True
        Me.ProcessTree.SelectImageList = Me.imageList_ico
        Me.ProcessTree.Size = New System.Drawing.Size(903, 362)
        Me.ProcessTree.TabIndex = 6
        Me.ProcessTree.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Solid
        AddHandler Me.ProcessTree.NodeCellStyle, AddressOf Me.TreeProcess_NodeCellStyle
        AddHandler Me.ProcessTree.NodeChanged, AddressOf Me.TreeProcess_NodeChanged
        AddHandler Me.ProcessTree.FocusedNodeChanged, AddressOf Me.TreeProcess_FocusedNodeChanged
        AddHandler Me.ProcessTree.DoubleClick, AddressOf Me.Proc_Info_Click
        '
        'treeListColumn_Obj
        '
        Me.treeListColumn_Obj.AppearanceHeader.Options.UseForeColor = True
        Me.treeListColumn_Obj.AppearanceHeader.Options.UseTextOptions = True
        Me.treeListColumn_Obj.Caption = "Процесс"
        Me.treeListColumn_Obj.FieldName = "t3"
        Me.treeListColumn_Obj.MinWidth = 33
        Me.treeListColumn_Obj.Name = ""
        Me.treeListColumn_Obj.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.[String]
        Me.treeListColumn_Obj.Visible = True
        Me.treeListColumn_Obj.VisibleIndex = 0
        Me.treeListColumn_Obj.Width = 206
        '
        'treeListColumn_Id
        '
        Me.treeListColumn_Id.AppearanceHeader.Options.UseForeColor = True
        Me.treeListColumn_Id.Caption = "ID"
        Me.treeListColumn_Id.FieldName = "t1"
        Me.treeListColumn_Id.Name = ""
        Me.treeListColumn_Id.Visible = True
        Me.treeListColumn_Id.VisibleIndex = 1
        Me.treeListColumn_Id.Width = 32
        '
        'treeListColumn_Priority
        '
        Me.treeListColumn_Priority.AppearanceHeader.Options.UseForeColor = True
        Me.treeListColumn_Priority.Caption = "Прио"
        Me.treeListColumn_Priority.FieldName = "t5"
        Me.treeListColumn_Priority.Name = "t5"
        Me.treeListColumn_Priority.Visible = True
        Me.treeListColumn_Priority.VisibleIndex = 2
        Me.treeListColumn_Priority.Width = 57
        '
        'treeListColumn_State
        '
        Me.treeListColumn_State.AppearanceHeader.Options.UseForeColor = True
        Me.treeListColumn_State.Caption = "Статус"
        Me.treeListColumn_State.FieldName = "t6"
        Me.treeListColumn_State.Name = ""
        Me.treeListColumn_State.Visible = True
        Me.treeListColumn_State.VisibleIndex = 3
        Me.treeListColumn_State.Width = 83
        '
        'treeListColumn_User
        '
        Me.treeListColumn_User.Caption = "Потоки"
        Me.treeListColumn_User.FieldName = "t2"
        Me.treeListColumn_User.Name = "t2"
        Me.treeListColumn_User.Visible = True
        Me.treeListColumn_User.VisibleIndex = 4
        Me.treeListColumn_User.Width = 53
        '
        'treeListColumn_File
        '
        Me.treeListColumn_File.Caption = "Файл"
        Me.treeListColumn_File.FieldName = "t7"
        Me.treeListColumn_File.Name = "t7"
        Me.treeListColumn_File.Visible = True
        Me.treeListColumn_File.VisibleIndex = 5
        Me.treeListColumn_File.Width = 206
        '
        'treeListColumn_Priority2
        '
        Me.treeListColumn_Priority2.Caption = "Homoglyph"
        Me.treeListColumn_Priority2.FieldName = "t8"
        Me.treeListColumn_Priority2.Name = "t8"
        Me.treeListColumn_Priority2.Visible = True
        Me.treeListColumn_Priority2.VisibleIndex = 6
        Me.treeListColumn_Priority2.Width = 20
        '
        'treeListColumn_Name
        '
        Me.treeListColumn_Name.Caption = "W"
        Me.treeListColumn_Name.FieldName = "t0"
        Me.treeListColumn_Name.Name = "t0"
        Me.treeListColumn_Name.Visible = True
        Me.treeListColumn_Name.VisibleIndex = 7
        Me.treeListColumn_Name.Width = 20
        '
        'treeListColumn_Path
        '
        Me.treeListColumn_Path.Caption = "Путь"
        Me.treeListColumn_Path.FieldName = "t4"
        Me.treeListColumn_Path.Name = "t4"
        Me.treeListColumn_Path.Visible = True
        Me.treeListColumn_Path.VisibleIndex = 8
        Me.treeListColumn_Path.Width = 122
        '
        'TreeListColumnWhitelist
        '
        Me.TreeListColumnWhitelist.Caption = "ID"
        Me.TreeListColumnWhitelist.FieldName = "t9"
        Me.TreeListColumnWhitelist.Name = "t9"
        Me.TreeListColumnWhitelist.Visible = True
        Me.TreeListColumnWhitelist.VisibleIndex = 9
        Me.TreeListColumnWhitelist.Width = 83
        '
        'imageList_ico
        '
        Me.imageList_ico.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imageList_ico.ImageSize = New System.Drawing.Size(16, 16)
        Me.imageList_ico.TransparentColor = System.Drawing.Color.Transparent
        '
        'StateImages
        '
        Me.StateImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.StateImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.StateImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'barManager
        '
        Me.barManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.bar_menu, Me.MainMenu})
        Me.barManager.Controller = Me.barAndDockingController1
        Me.barManager.DockControls.Add(Me.barDock_Top)
        Me.barManager.DockControls.Add(Me.barDock_Bottom)
        Me.barManager.DockControls.Add(Me.barDock_Left)
        Me.barManager.DockControls.Add(Me.barDock_Right)
        Me.barManager.Form = Me
        Me.barManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.toolButton_refresh, Me.toolButton_openFolder, Me.toolButton_properties, Me.barSubItem_Process, Me.barSubItem_Restart, Me.barButtonItem_SetPriorityHigh, Me.barButtonItem_SetPriorityLow, Me.barButtonItem_SetPriorityRealTime, Me.barButtonItem_restart, Me.barButtonItem_SetPriorityNormal, Me.barButtonItem_SetPriorityBelowNormal, Me.barButtonItem_autorun, Me.barButtonItem_memoryWS, Me.barSubItem2, Me.barButtonItem4, Me.barButtonItem5, Me.barButtonItem6, Me.barSubItem_files_folder, Me.toolBtn_About, Me.toolBtn_Rights, Me.toolBtn_files_folder, Me.barButtonItem_CheckAll})
        Me.barManager.MainMenu = Me.MainMenu
        Me.barManager.MaxItemId = 27
        '
        'bar_menu
        '
        Me.bar_menu.BarName = "Tools"
        Me.bar_menu.DockCol = 0
        Me.bar_menu.DockRow = 1
        Me.bar_menu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.bar_menu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.toolButton_refresh, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.toolButton_openFolder, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.toolButton_properties, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSubItem_Process, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSubItem_Restart, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barButtonItem_CheckAll, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.bar_menu.Text = "Tools"
        '
        'toolButton_refresh
        '
        Me.toolButton_refresh.Caption = "Обновить"
        Me.toolButton_refresh.Id = 0
        Me.toolButton_refresh.Name = "toolButton_refresh"
        AddHandler Me.toolButton_refresh.ItemClick, AddressOf Me.barButtonItem_RefreshDataProcess_ItemClick
        '
        'toolButton_openFolder
        '
        Me.toolButton_openFolder.Caption = "Остановить"
        Me.toolButton_openFolder.Id = 1
        Me.toolButton_openFolder.Name = ""
        AddHandler Me.toolButton_openFolder.ItemClick, AddressOf Me.barButtonItem_OpenFolder_ItemClick
        '
        'toolButton_properties
        '
        Me.toolButton_properties.Caption = "Запустить"
        Me.toolButton_properties.Id = 2
        Me.toolButton_properties.Name = "toolButton_properties"
        AddHandler Me.toolButton_properties.ItemClick, AddressOf Me.barButtonItem_properties_ItemClick
        '
        'barSubItem_Process
        '
        Me.barSubItem_Process.Caption = "Процесс"
        Me.barSubItem_Process.Id = 4
        Me.barSubItem_Process.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_restart), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_SetPriorityNormal), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_SetPriorityHigh), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_SetPriorityRealTime), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_SetPriorityLow), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_SetPriorityBelowNormal)})
        Me.barSubItem_Process.Name = "barSubItem_Process"
        '
        'barButtonItem_restart
        '
        Me.barButtonItem_restart.Caption = "Перезапустить"
        Me.barButtonItem_restart.Id = 9
        Me.barButtonItem_restart.Name = "barButtonItem_restart"
        AddHandler Me.barButtonItem_restart.ItemClick, AddressOf Me.barButtonItem_SetPriorityRealTime_ItemClick
        '
        'barButtonItem_SetPriorityNormal
        '
        Me.barButtonItem_SetPriorityNormal.Caption = "Высокий"
        Me.barButtonItem_SetPriorityNormal.Id = 10
        Me.barButtonItem_SetPriorityNormal.Name = "barButtonItem_SetPriorityNormal"
        AddHandler Me.barButtonItem_SetPriorityNormal.ItemClick, AddressOf Me.barButtonItem_SetPriorityHigh_ItemClick
        '
        'barButtonItem_SetPriorityHigh
        '
        Me.barButtonItem_SetPriorityHigh.Caption = "Нормальный"
        Me.barButtonItem_SetPriorityHigh.Id = 6
        Me.barButtonItem_SetPriorityHigh.Name = "barButtonItem_SetPriorityHigh"
        AddHandler Me.barButtonItem_SetPriorityHigh.ItemClick, AddressOf Me.barButtonItem_SetPriorityAboveNormal_ItemClick
        '
        'barButtonItem_SetPriorityRealTime
        '
        Me.barButtonItem_SetPriorityRealTime.Caption = "Реального времени"
        Me.barButtonItem_SetPriorityRealTime.Id = 8
        Me.barButtonItem_SetPriorityRealTime.Name = "barButtonItem_SetPriorityRealTime"
        AddHandler Me.barButtonItem_SetPriorityRealTime.ItemClick, AddressOf Me.barButtonItem_SetPriorityNormal_ItemClick
        '
        'barButtonItem_SetPriorityLow
        '
        Me.barButtonItem_SetPriorityLow.Caption = "Ниже обычного"
        Me.barButtonItem_SetPriorityLow.Id = 7
        Me.barButtonItem_SetPriorityLow.Name = "barButtonItem_SetPriorityLow"
        AddHandler Me.barButtonItem_SetPriorityLow.ItemClick, AddressOf Me.barButtonItem_SetPriorityBelowNormal_ItemClick
        '
        'barButtonItem_SetPriorityBelowNormal
        '
        Me.barButtonItem_SetPriorityBelowNormal.Caption = "Низкий"
        Me.barButtonItem_SetPriorityBelowNormal.Id = 11
        Me.barButtonItem_SetPriorityBelowNormal.Name = "barButtonItem_SetPriorityBelowNormal"
        AddHandler Me.barButtonItem_SetPriorityBelowNormal.ItemClick, AddressOf Me.barButtonItem_SetPriorityLow_ItemClick
        '
        'barSubItem_Restart
        '
        Me.barSubItem_Restart.Caption = "О программе"
        Me.barSubItem_Restart.Id = 5
        Me.barSubItem_Restart.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_autorun), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem_memoryWS), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.barSubItem_files_folder, False)})
        Me.barSubItem_Restart.Name = "barSubItem_Restart"
        '
        'barButtonItem_autorun
        '
        Me.barButtonItem_autorun.Caption = "О"
        Me.barButtonItem_autorun.Id = 12
        Me.barButtonItem_autorun.Name = "barButtonItem_autorun"
        AddHandler Me.barButtonItem_autorun.ItemClick, AddressOf Me.barButtonItem_Restart_ItemClick
        '
        'barButtonItem_memoryWS
        '
        Me.barButtonItem_memoryWS.Caption = "Автозапуск"
        Me.barButtonItem_memoryWS.Id = 13
        Me.barButtonItem_memoryWS.Name = "barButtonItem_memoryWS"
        AddHandler Me.barButtonItem_memoryWS.ItemClick, AddressOf Me.barButtonItem_RestartWithChildren_ItemClick
        '
        'barSubItem_files_folder
        '
        Me.barSubItem_files_folder.Caption = ""
        Me.barSubItem_files_folder.Id = 21
        Me.barSubItem_files_folder.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.toolBtn_About), New DevExpress.XtraBars.LinkPersistInfo(Me.toolBtn_Rights), New DevExpress.XtraBars.LinkPersistInfo(Me.toolBtn_files_folder)})
        Me.barSubItem_files_folder.Name = ""
        '
        'toolBtn_About
        '
        Me.toolBtn_About.Caption = "О программе"
        Me.toolBtn_About.Id = 22
        Me.toolBtn_About.Name = "toolBtn_About"
        AddHandler Me.toolBtn_About.ItemClick, AddressOf Me.toolBtn_ShowKillList_ItemClick
        '
        'toolBtn_Rights
        '
        Me.toolBtn_Rights.Caption = "Правообладатели"
        Me.toolBtn_Rights.Id = 23
        Me.toolBtn_Rights.Name = "toolBtn_Rights"
        AddHandler Me.toolBtn_Rights.ItemClick, AddressOf Me.toolBtn_AddToKillList_ItemClick
        '
        'toolBtn_files_folder
        '
        Me.toolBtn_files_folder.Caption = "Скаченные файлы"
        Me.toolBtn_files_folder.Id = 24
        Me.toolBtn_files_folder.Name = "toolBtn_files_folder"
        AddHandler Me.toolBtn_files_folder.ItemClick, AddressOf Me.toolBtn_KillListed_ItemClick
        '
        'barButtonItem_CheckAll
        '
        Me.barButtonItem_CheckAll.Caption = ""
        Me.barButtonItem_CheckAll.Id = 25
        Me.barButtonItem_CheckAll.Name = ""
        AddHandler Me.barButtonItem_CheckAll.ItemClick, AddressOf Me.barButtonItem_CheckAll_ItemClick
        '
        'MainMenu
        '
        Me.MainMenu.BarName = ""
        Me.MainMenu.DockCol = 0
        Me.MainMenu.DockRow = 0
        Me.MainMenu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.MainMenu.OptionsBar.MultiLine = True
        Me.MainMenu.OptionsBar.UseWholeRow = True
        Me.MainMenu.Text = ""
        '
        'barAndDockingController1
        '
        Me.barAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.barAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'barDock_Top
        '
        Me.barDock_Top.CausesValidation = False
        Me.barDock_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDock_Top.Location = New System.Drawing.Point(0, 0)
        Me.barDock_Top.Size = New System.Drawing.Size(909, 51)
        '
        'barDock_Bottom
        '
        Me.barDock_Bottom.CausesValidation = False
        Me.barDock_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDock_Bottom.Location = New System.Drawing.Point(0, 519)
        Me.barDock_Bottom.Size = New System.Drawing.Size(909, 0)
        '
        'barDock_Left
        '
        Me.barDock_Left.CausesValidation = False
        Me.barDock_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDock_Left.Location = New System.Drawing.Point(0, 51)
        Me.barDock_Left.Size = New System.Drawing.Size(0, 468)
        '
        'barDock_Right
        '
        Me.barDock_Right.CausesValidation = False
        Me.barDock_Right.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDock_Right.Location = New System.Drawing.Point(909, 51)
        Me.barDock_Right.Size = New System.Drawing.Size(0, 468)
        '
        'barSubItem2
        '
        Me.barSubItem2.Caption = "Операции"
        Me.barSubItem2.Id = 16
        Me.barSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem5), New DevExpress.XtraBars.LinkPersistInfo(Me.barButtonItem6)})
        Me.barSubItem2.Name = "barSubItem2"
        '
        'barButtonItem4
        '
        Me.barButtonItem4.Caption = "Открыть In Defrag"
        Me.barButtonItem4.Id = 17
        Me.barButtonItem4.Name = "barButtonItem4"
        '
        'barButtonItem5
        '
        Me.barButtonItem5.Caption = "Открыть In Regedit"
        Me.barButtonItem5.Id = 18
        Me.barButtonItem5.Name = "barButtonItem5"
        '
        'barButtonItem6
        '
        Me.barButtonItem6.Caption = "Открыть"
        Me.barButtonItem6.Id = 19
        Me.barButtonItem6.Name = "barButtonItem6"
        '
        'label_ProcessInfo
        '
        Me.label_ProcessInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ProcessInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label_ProcessInfo.ForeColor = System.Drawing.Color.Navy
        Me.label_ProcessInfo.Location = New System.Drawing.Point(3, 434)
        Me.label_ProcessInfo.Name = ""
        Me.label_ProcessInfo.Size = New System.Drawing.Size(903, 49)
        Me.label_ProcessInfo.TabIndex = 8
        Me.label_ProcessInfo.Text = "Процесс"
        '
        'labelAdmStatus
        '
        Me.labelAdmStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelAdmStatus.ForeColor = System.Drawing.Color.Red
        Me.labelAdmStatus.Location = New System.Drawing.Point(0, 488)
        Me.labelAdmStatus.Name = ""
        Me.labelAdmStatus.Size = New System.Drawing.Size(903, 27)
        Me.labelAdmStatus.TabIndex = 10
        Me.labelAdmStatus.Text = resources.GetString("labelAdmStatus.Text")
        '
        'ProcessTreeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.labelAdmStatus)
        Me.Controls.Add(Me.label_ProcessInfo)
        Me.Controls.Add(Me.ProcessTree)
        Me.Controls.Add(Me.barDock_Left)
        Me.Controls.Add(Me.barDock_Right)
        Me.Controls.Add(Me.barDock_Bottom)
        Me.Controls.Add(Me.barDock_Top)
        Me.Name = ""
        Me.Size = New System.Drawing.Size(909, 519)
        AddHandler Me.Paint, AddressOf Me.ProcessTreeForm_Paint
        Me.Controls.SetChildIndex(Me.barDock_Top, 0)
        Me.Controls.SetChildIndex(Me.barDock_Bottom, 0)
        Me.Controls.SetChildIndex(Me.barDock_Right, 0)
        Me.Controls.SetChildIndex(Me.barDock_Left, 0)
        Me.Controls.SetChildIndex(Me.ProcessTree, 0)
        Me.Controls.SetChildIndex(Me.label_ProcessInfo, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        Me.Controls.SetChildIndex(Me.labelAdmStatus, 0)
        CType(Me.ProcessTree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

	#End Region
    Private treeListColumn_Obj As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_Priority2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_Id As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_Priority As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_State As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_Path As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_User As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_File As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private TreeListColumnWhitelist As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private treeListColumn_Name As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private imageList_ico As ImageList
    Public StateImages As ImageList
    Public ProcessTree As DevExpress.XtraTreeList.TreeList
    Private barManager As DevExpress.XtraBars.BarManager
    Private bar_menu As DevExpress.XtraBars.Bar
    Private MainMenu As DevExpress.XtraBars.Bar
    Private barDock_Top As DevExpress.XtraBars.BarDockControl
    Private barDock_Bottom As DevExpress.XtraBars.BarDockControl
    Private barDock_Left As DevExpress.XtraBars.BarDockControl
    Private barDock_Right As DevExpress.XtraBars.BarDockControl
    Private toolButton_refresh As DevExpress.XtraBars.BarButtonItem
    Private toolButton_openFolder As DevExpress.XtraBars.BarButtonItem
    Private toolButton_properties As DevExpress.XtraBars.BarButtonItem
    Private barSubItem_Process As DevExpress.XtraBars.BarSubItem
    Private barSubItem_Restart As DevExpress.XtraBars.BarSubItem
    Private barButtonItem_SetPriorityHigh As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem_SetPriorityLow As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem_SetPriorityRealTime As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem_restart As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem_SetPriorityNormal As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem_SetPriorityBelowNormal As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem_autorun As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem_memoryWS As DevExpress.XtraBars.BarButtonItem
    Private barSubItem2 As DevExpress.XtraBars.BarSubItem
    Private barButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Private barButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Private barAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Private barSubItem_files_folder As DevExpress.XtraBars.BarSubItem
    Private toolBtn_About As DevExpress.XtraBars.BarButtonItem
    Private toolBtn_Rights As DevExpress.XtraBars.BarButtonItem
    Private toolBtn_files_folder As DevExpress.XtraBars.BarButtonItem
    Private label_ProcessInfo As Label
    Private barButtonItem_CheckAll As DevExpress.XtraBars.BarButtonItem
    Private labelAdmStatus As Label
End Class
