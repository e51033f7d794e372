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
    Private btnChangeIcon As DevExpress.XtraBars.BarButtonItem
    Private barInfo As DevExpress.XtraBars.Bar
    Private btnUpdate As DevExpress.XtraBars.BarButtonItem
    Private barAndDockingController As DevExpress.XtraBars.BarAndDockingController
    Private barDockControl1 As DevExpress.XtraBars.BarDockControl
    Private barDockControl2 As DevExpress.XtraBars.BarDockControl
    Private barDockControl3 As DevExpress.XtraBars.BarDockControl
    Private barDockControl4 As DevExpress.XtraBars.BarDockControl
    Private lvOverView As System.Windows.Forms.ListView
    Private ilOverView As System.Windows.Forms.ImageList
    Private btnRename As DevExpress.XtraBars.BarButtonItem
    Private btnRestore As DevExpress.XtraBars.BarButtonItem
    Private btnRestoreAll As DevExpress.XtraBars.BarButtonItem
    Private btnApply As DevExpress.XtraBars.BarButtonItem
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
        Me.btnChangeIcon = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRename = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRestore = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRestoreAll = New DevExpress.XtraBars.BarButtonItem()
        Me.btnApply = New DevExpress.XtraBars.BarButtonItem()
        Me.barInfo = New DevExpress.XtraBars.Bar()
        Me.barAndDockingController = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.btnUpdate = New DevExpress.XtraBars.BarButtonItem()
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
        Me.barManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnUpdate, Me.btnChangeIcon, Me.btnRename, Me.btnRestore, Me.btnRestoreAll, Me.btnApply})
        Me.barManager.MainMenu = Me.barInfo
        Me.barManager.MaxItemId = 8
        '
        'aiBarLinks
        '
        Me.aiBarLinks.BarName = "aiBarLinks"
        Me.aiBarLinks.DockCol = 0
        Me.aiBarLinks.DockRow = 1
        Me.aiBarLinks.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.aiBarLinks.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnChangeIcon, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRename, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRestore, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRestoreAll, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnApply, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.aiBarLinks.Text = "Custom 2"
        '
        'btnChangeIcon
        '
        Me.btnChangeIcon.Caption = "Change icon"
        Me.btnChangeIcon.Glyph = CType(resources.GetObject("btnChangeIcon.Glyph"), System.Drawing.Image)
        Me.btnChangeIcon.Id = 1
        Me.btnChangeIcon.Name = "btnChangeIcon"
        AddHandler Me.btnChangeIcon.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.ChangeIcon)
        '
        'btnRename
        '
        Me.btnRename.Caption = StringDecoder.DecodeString("", 2)
        Me.btnRename.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 1)), System.Drawing.Image)
        Me.btnRename.Id = 2
        Me.btnRename.Name = StringDecoder.DecodeString("", 7)
        AddHandler Me.btnRename.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.btnRename_ItemClick)
        '
        'btnRestore
        '
        Me.btnRestore.Caption = "Restore"
        Me.btnRestore.Glyph = CType(resources.GetObject("btnRestore.Glyph"), System.Drawing.Image)
        Me.btnRestore.Id = 3
        Me.btnRestore.Name = "btnRestore"
        AddHandler Me.btnRestore.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.btnRestore_ItemClick)
        '
        'btnRestoreAll
        '
        Me.btnRestoreAll.Caption = "Restore all"
        Me.btnRestoreAll.Glyph = CType(resources.GetObject("btnRestoreAll.Glyph"), System.Drawing.Image)
        Me.btnRestoreAll.Id = 4
        Me.btnRestoreAll.Name = "btnRestoreAll"
        AddHandler Me.btnRestoreAll.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.RestoreAll)
        '
        'btnApply
        '
        Me.btnApply.Caption = "Apply"
        Me.btnApply.Glyph = CType(resources.GetObject("btnApply.Glyph"), System.Drawing.Image)
        Me.btnApply.Id = 5
        Me.btnApply.Name = "btnApply"
        AddHandler Me.btnApply.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf Me.ApplyChanges)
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
        'btnUpdate
        '
        Me.btnUpdate.Caption = "Update"
        Me.btnUpdate.Id = 0
        Me.btnUpdate.Name = "btnUpdate"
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
