Partial Class ExtensionsPanel
    Inherits BaseForm2

    ''' <summary> 
    ''' Требуется переменная конструктора.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary> 
    ''' Освободить все используемые ресурсы.
    ''' </summary>
    ''' <param name="disposing">истинно, если управляемый ресурс должен быть удален; иначе ложно.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExtensionsPanel))
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.FileListImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrResizeTrigger = New System.Windows.Forms.Timer(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.ActionsBar = New DevExpress.XtraBars.Bar()
        Me.AssocItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ResetItem = New DevExpress.XtraBars.BarButtonItem()
        Me.bsTitle = New DevExpress.XtraBars.Bar()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.AssocListView = New System.Windows.Forms.ListView()
        Me.AssocExtCol = New System.Windows.Forms.ColumnHeader()
        Me.ProgIdCol = New System.Windows.Forms.ColumnHeader()
        Me.CommandCol = New System.Windows.Forms.ColumnHeader()
        Me.DescCol = New System.Windows.Forms.ColumnHeader()
        Me.BackupCol = New System.Windows.Forms.ColumnHeader()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopBanner
        '
        TopBanner.Location = New System.Drawing.Point(0, 0)
        TopBanner.Size = New System.Drawing.Size(650, 18)
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.LookAndFeel.SkinName = StringDecoder.DecodeString("", 1)
        Me.BarAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'FileListImageList
        '
        Me.FileListImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.FileListImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.FileListImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.ActionsBar, Me.bsTitle})
        Me.BarManager1.Controller = Me.BarAndDockingController1
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.DockControls.Add(Me.BarDockControl2)
        Me.BarManager1.DockControls.Add(Me.BarDockControl3)
        Me.BarManager1.DockControls.Add(Me.BarDockControl4)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.AssocItem, Me.ResetItem})
        Me.BarManager1.MainMenu = Me.bsTitle
        Me.BarManager1.MaxItemId = 2
        '
        'ActionsBar
        '
        Me.ActionsBar.BarName = Localizator.SG.Tr(Localizator.SG.Tr("Действия", 1081), 1081)
        Me.ActionsBar.DockCol = 0
        Me.ActionsBar.DockRow = 1
        Me.ActionsBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.ActionsBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.AssocItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.ResetItem, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.ActionsBar.Text = Localizator.SG.Tr(Localizator.SG.Tr("Меню", 1081), 1081)
        '
        'AssocItem
        '
        Me.AssocItem.Caption = Localizator.SG.Tr("Связать по умолчанию", 1565)
        Me.AssocItem.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 7)), System.Drawing.Image)
        Me.AssocItem.Id = 0
        Me.AssocItem.Name = StringDecoder.DecodeString("", 6)
        '
        'ResetItem
        '
        Me.ResetItem.Caption = Localizator.SG.Tr("Сбросить", 1608)
        Me.ResetItem.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 5)), System.Drawing.Image)
        Me.ResetItem.Id = 1
        Me.ResetItem.Name = StringDecoder.DecodeString("", 7)
        '
        'bsTitle
        '
        Me.bsTitle.BarName = Localizator.SG.Tr(Localizator.SG.Tr("Управление ассоциациями", 1252), 1252)
        Me.bsTitle.DockCol = 0
        Me.bsTitle.DockRow = 0
        Me.bsTitle.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.bsTitle.OptionsBar.MultiLine = True
        Me.bsTitle.OptionsBar.UseWholeRow = True
        Me.bsTitle.Text = Localizator.SG.Tr(Localizator.SG.Tr("Пространство имен", 1252), 1252)
        '
        'AssocListView
        '
        Me.AssocListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.AssocExtCol, Me.ProgIdCol, Me.CommandCol, Me.DescCol, Me.BackupCol})
        Me.AssocListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AssocListView.Font = New System.Drawing.Font(StringDecoder.DecodeString("", 4), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AssocListView.FullRowSelect = True
        Me.AssocListView.GridLines = True
        Me.AssocListView.HideSelection = False
        Me.AssocListView.Location = New System.Drawing.Point(0, 67)
        Me.AssocListView.MultiSelect = False
        Me.AssocListView.Name = StringDecoder.DecodeString("", 8)
        Me.AssocListView.Size = New System.Drawing.Size(650, 407)
        Me.AssocListView.SmallImageList = Me.FileListImageList
        Me.AssocListView.TabIndex = 4
        Me.AssocListView.UseCompatibleStateImageBehavior = False
        Me.AssocListView.View = System.Windows.Forms.View.Details
        '
        'AssocExtCol
        '
        Me.AssocExtCol.Text = Localizator.SG.Tr("Расширение", 1610)
        Me.AssocExtCol.Width = 140
        '
        'ProgIdCol
        '
        Me.ProgIdCol.Text = Localizator.SG.Tr("Обработчик", 1611)
        Me.ProgIdCol.Width = 171
        '
        'CommandCol
        '
        Me.CommandCol.Text = Localizator.SG.Tr("Текущий иконка", 1612)
        Me.CommandCol.Width = 350
        '
        'DescCol
        '
        Me.DescCol.Text = Localizator.SG.Tr("Новая иконка", 1613)
        Me.DescCol.Width = 140
        '
        'BackupCol
        '
        Me.BackupCol.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1614)
        Me.BackupCol.Width = 0
        '
        'ExtensionsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AssocListView)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Name = StringDecoder.DecodeString("", 5)
        Me.Size = New System.Drawing.Size(650, 474)
        Me.Controls.SetChildIndex(Me.BarDockControl1, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl2, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl4, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl3, 0)
        Me.Controls.SetChildIndex(Me.AssocListView, 0)
        Me.Controls.SetChildIndex(TopBanner, 0)
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents FileListImageList As System.Windows.Forms.ImageList
    Friend WithEvents tmrResizeTrigger As System.Windows.Forms.Timer
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents ActionsBar As DevExpress.XtraBars.Bar
    Friend WithEvents bsTitle As DevExpress.XtraBars.Bar
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents AssocListView As System.Windows.Forms.ListView
    Friend WithEvents AssocExtCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProgIdCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents CommandCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents DescCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents BackupCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents AssocItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ResetItem As DevExpress.XtraBars.BarButtonItem
End Class
