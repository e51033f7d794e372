Partial Class IconListForm
    Inherits BaseForm2

    Private components As System.ComponentModel.IContainer
    Private colName As System.Windows.Forms.ColumnHeader
    Private colKeyPath As System.Windows.Forms.ColumnHeader
    Private colSignature As System.Windows.Forms.ColumnHeader
    Private colIconFile As System.Windows.Forms.ColumnHeader
    Private colIconIndex As System.Windows.Forms.ColumnHeader
    Private colDefaultIconFile As System.Windows.Forms.ColumnHeader
    Private colDefaultIconIndex As System.Windows.Forms.ColumnHeader
    Private colState As System.Windows.Forms.ColumnHeader
    Private colStatus As System.Windows.Forms.ColumnHeader
    Private colOriginalName As System.Windows.Forms.ColumnHeader
    Private barManager As DevExpress.XtraBars.BarManager
    Private aiBarLinks As DevExpress.XtraBars.Bar
    Private btnImportUpdateInfo As DevExpress.XtraBars.BarButtonItem
    Private barInfo As DevExpress.XtraBars.Bar
    Private btnImportUpdateInfo1 As DevExpress.XtraBars.BarButtonItem
    Private barAndDockingController As DevExpress.XtraBars.BarAndDockingController
    Private barDockControl1 As DevExpress.XtraBars.BarDockControl
    Private barDockControl2 As DevExpress.XtraBars.BarDockControl
    Private barDockControl3 As DevExpress.XtraBars.BarDockControl
    Private barDockControl4 As DevExpress.XtraBars.BarDockControl
    Private lvOverView As System.Windows.Forms.ListView
    Private ilOverView As System.Windows.Forms.ImageList
    Private btnOptimizeStartUp As DevExpress.XtraBars.BarButtonItem
    Private btnAddTaskItem As DevExpress.XtraBars.BarButtonItem
    Private btnSelectAll As DevExpress.XtraBars.BarButtonItem
    Private btnDeselectAll As DevExpress.XtraBars.BarButtonItem
    Private timerOverView As System.Windows.Forms.Timer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IconListForm))
        Me.barManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.aiBarLinks = New DevExpress.XtraBars.Bar()
        Me.btnImportUpdateInfo = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOptimizeStartUp = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAddTaskItem = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSelectAll = New DevExpress.XtraBars.BarButtonItem()
        Me.btnDeselectAll = New DevExpress.XtraBars.BarButtonItem()
        Me.barInfo = New DevExpress.XtraBars.Bar()
        Me.barAndDockingController = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.btnImportUpdateInfo1 = New DevExpress.XtraBars.BarButtonItem()
        Me.lvOverView = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colKeyPath = New System.Windows.Forms.ColumnHeader()
        Me.colSignature = New System.Windows.Forms.ColumnHeader()
        Me.colIconFile = New System.Windows.Forms.ColumnHeader()
        Me.colIconIndex = New System.Windows.Forms.ColumnHeader()
        Me.colDefaultIconFile = New System.Windows.Forms.ColumnHeader()
        Me.colDefaultIconIndex = New System.Windows.Forms.ColumnHeader()
        Me.colState = New System.Windows.Forms.ColumnHeader()
        Me.colStatus = New System.Windows.Forms.ColumnHeader()
        Me.colOriginalName = New System.Windows.Forms.ColumnHeader()
        Me.ilOverView = New System.Windows.Forms.ImageList(Me.components)
        Me.timerOverView = New System.Windows.Forms.Timer(Me.components)
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barAndDockingController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopBanner
        '
        Me.TopBanner.Location = New System.Drawing.Point(0, 0)
        Me.TopBanner.Size = New System.Drawing.Size(818, 18)
        '
        'barManager
        '
        Me.barManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.aiBarLinks, Me.barInfo})
        Me.barManager.Controller = Me.barAndDockingController
        Me.barManager.DockControls.Add(Me.barDockControl1)
        Me.barManager.DockControls.Add(Me.barDockControl2)
        Me.barManager.DockControls.Add(Me.barDockControl3)
        Me.barManager.DockControls.Add(Me.barDockControl4)
        Me.barManager.Form = Me
        Me.barManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnImportUpdateInfo1, Me.btnImportUpdateInfo, Me.btnOptimizeStartUp, Me.btnAddTaskItem, Me.btnSelectAll, Me.btnDeselectAll})
        Me.barManager.MainMenu = Me.barInfo
        Me.barManager.MaxItemId = 8
        '
        'aiBarLinks
        '
        Me.aiBarLinks.BarName = "aiBarLinks"
        Me.aiBarLinks.DockCol = 0
        Me.aiBarLinks.DockRow = 1
        Me.aiBarLinks.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.aiBarLinks.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnImportUpdateInfo, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOptimizeStartUp, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAddTaskItem, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSelectAll, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnDeselectAll, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.aiBarLinks.Text = "Custom 2"
        '
        'btnImportUpdateInfo
        '
        Me.btnImportUpdateInfo.Caption = "Change icon"
        Me.btnImportUpdateInfo.Glyph = CType(resources.GetObject("btnImportUpdateInfo.Glyph"), System.Drawing.Image)
        Me.btnImportUpdateInfo.Id = 1
        Me.btnImportUpdateInfo.Name = "btnImportUpdateInfo"
        AddHandler Me.btnImportUpdateInfo.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.ImportUpdateInfo)
        '
        'btnOptimizeStartUp
        '
        Me.btnOptimizeStartUp.Caption = StringDecoder.DecodeString("", 2)
        Me.btnOptimizeStartUp.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 1)), System.Drawing.Image)
        Me.btnOptimizeStartUp.Id = 2
        Me.btnOptimizeStartUp.Name = StringDecoder.DecodeString("", 7)
        AddHandler Me.btnOptimizeStartUp.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.btnAddTaskItem_ItemClick)
        '
        'btnAddTaskItem
        '
        Me.btnAddTaskItem.Caption = "Restore"
        Me.btnAddTaskItem.Glyph = CType(resources.GetObject("btnAddTaskItem.Glyph"), System.Drawing.Image)
        Me.btnAddTaskItem.Id = 3
        Me.btnAddTaskItem.Name = "btnAddTaskItem"
        AddHandler Me.btnAddTaskItem.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.btnDeselectAll_ItemClick)
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Caption = "Restore all"
        Me.btnSelectAll.Glyph = CType(resources.GetObject("btnSelectAll.Glyph"), System.Drawing.Image)
        Me.btnSelectAll.Id = 4
        Me.btnSelectAll.Name = "btnSelectAll"
        AddHandler Me.btnSelectAll.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.DeselectAll)
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.Caption = "Apply"
        Me.btnDeselectAll.Glyph = CType(resources.GetObject("btnDeselectAll.Glyph"), System.Drawing.Image)
        Me.btnDeselectAll.Id = 5
        Me.btnDeselectAll.Name = "btnDeselectAll"
        AddHandler Me.btnDeselectAll.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.AnotherOptimization)
        '
        'barInfo
        '
        Me.barInfo.BarName = "barInfo"
        Me.barInfo.DockCol = 0
        Me.barInfo.DockRow = 0
        Me.barInfo.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barInfo.OptionsBar.MultiLine = True
        Me.barInfo.OptionsBar.UseWholeRow = True
        Me.barInfo.Text = "Custom 2"
        '
        'barAndDockingController
        '
        Me.barAndDockingController.LookAndFeel.SkinName = "Black"
        Me.barAndDockingController.LookAndFeel.UseDefaultLookAndFeel = False
        Me.barAndDockingController.PropertiesBar.AllowLinkLighting = False
        '
        'btnImportUpdateInfo1
        '
        Me.btnImportUpdateInfo1.Caption = "Update"
        Me.btnImportUpdateInfo1.Id = 0
        Me.btnImportUpdateInfo1.Name = "btnImportUpdateInfo1"
        '
        'lvOverView
        '
        Me.lvOverView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colKeyPath, Me.colSignature, Me.colIconFile, Me.colIconIndex, Me.colDefaultIconFile, Me.colDefaultIconIndex, Me.colState, Me.colStatus, Me.colOriginalName})
        Me.lvOverView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvOverView.HideSelection = False
        Me.lvOverView.LargeImageList = Me.ilOverView
        Me.lvOverView.Location = New System.Drawing.Point(0, 67)
        Me.lvOverView.MultiSelect = False
        Me.lvOverView.Name = "lvOverView"
        Me.lvOverView.Size = New System.Drawing.Size(818, 393)
        Me.lvOverView.TabIndex = 14
        Me.lvOverView.UseCompatibleStateImageBehavior = False
        '
        'ilOverView
        '
        Me.ilOverView.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilOverView.ImageSize = New System.Drawing.Size(32, 32)
        Me.ilOverView.TransparentColor = System.Drawing.Color.Transparent
        '
        'timerOverView
        '
        AddHandler Me.timerOverView.Tick, New System.EventHandler(AddressOf Me.TimerOverView_Tick)
        '
        'IconListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lvOverView)
        Me.Controls.Add(Me.barDockControl3)
        Me.Controls.Add(Me.barDockControl4)
        Me.Controls.Add(Me.barDockControl2)
        Me.Controls.Add(Me.barDockControl1)
        Me.Name = "Black"
        Me.Size = New System.Drawing.Size(818, 460)
        Me.Controls.SetChildIndex(Me.barDockControl1, 0)
        Me.Controls.SetChildIndex(Me.barDockControl2, 0)
        Me.Controls.SetChildIndex(Me.barDockControl4, 0)
        Me.Controls.SetChildIndex(Me.barDockControl3, 0)
        Me.Controls.SetChildIndex(Me.lvOverView, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barAndDockingController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
