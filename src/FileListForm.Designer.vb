Partial Class FileListForm
    Inherits BaseForm2

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileListForm))
        Me.viewList = New DevExpress.XtraGrid.GridControl()
        Me.viewTblGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.indexColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ServiceDescriptionColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImageEdit = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.nameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.columnStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.pidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ServiceStartTypeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ServiceEnabledColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LanguageColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager2 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar11 = New DevExpress.XtraBars.Bar()
        Me.btnRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.barBtnFileProptypes = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRemove = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOpenFile = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
        CType(Me.viewList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewTblGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopBanner
        '
        Me.TopBanner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TopBanner.Location = New System.Drawing.Point(0, 0)
        Me.TopBanner.Size = New System.Drawing.Size(900, 18)
        Me.TopBanner.Text = StringDecoder.DecodeString("", 5)
        '
        'viewList
        '
        Me.viewList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.viewList.Location = New System.Drawing.Point(3, 68)
        Me.viewList.LookAndFeel.UseDefaultLookAndFeel = False
        Me.viewList.MainView = Me.viewTblGridView
        Me.viewList.Name = StringDecoder.DecodeString("", 7)
        Me.viewList.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ImageEdit})
        Me.viewList.Size = New System.Drawing.Size(894, 342)
        Me.viewList.TabIndex = 9
        Me.viewList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewTblGridView})
        '
        'viewTblGridView
        '
        Me.viewTblGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.indexColumn, Me.ServiceDescriptionColumn, Me.nameColumn, Me.columnStatus, Me.pidColumn, Me.ServiceStartTypeColumn, Me.ServiceEnabledColumn, Me.LanguageColumn})
        Me.viewTblGridView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.viewTblGridView.GridControl = Me.viewList
        Me.viewTblGridView.Name = StringDecoder.DecodeString("", 2)
        Me.viewTblGridView.OptionsCustomization.AllowColumnMoving = False
        Me.viewTblGridView.OptionsCustomization.AllowFilter = False
        Me.viewTblGridView.OptionsCustomization.AllowSort = False
        Me.viewTblGridView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewTblGridView.OptionsView.ShowGroupPanel = False
        Me.viewTblGridView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow
        AddHandler Me.viewTblGridView.CellValueChanging, AddressOf Me.View_GridView1_CellValueChanging
        AddHandler Me.viewTblGridView.CustomUnboundColumnData, AddressOf Me.View_CustomUnboundColumnData
        AddHandler Me.viewTblGridView.DoubleClick, AddressOf Me.viewTblGridView_DoubleClick
        '
        'indexColumn
        '
        Me.indexColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.indexColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.indexColumn.Caption = StringDecoder.DecodeString("", 4)
        Me.indexColumn.FieldName = StringDecoder.DecodeString("", 8)
        Me.indexColumn.Name = StringDecoder.DecodeString("", 5)
        Me.indexColumn.OptionsColumn.AllowEdit = False
        Me.indexColumn.OptionsColumn.ReadOnly = True
        Me.indexColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.indexColumn.Visible = True
        Me.indexColumn.VisibleIndex = 0
        Me.indexColumn.Width = 43
        '
        'ServiceDescriptionColumn
        '
        Me.ServiceDescriptionColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ServiceDescriptionColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ServiceDescriptionColumn.Caption = StringDecoder.DecodeString("", 1)
        Me.ServiceDescriptionColumn.ColumnEdit = Me.ImageEdit
        Me.ServiceDescriptionColumn.FieldName = StringDecoder.DecodeString("", 3)
        Me.ServiceDescriptionColumn.Name = StringDecoder.DecodeString("", 7)
        Me.ServiceDescriptionColumn.OptionsColumn.AllowEdit = False
        Me.ServiceDescriptionColumn.OptionsColumn.ReadOnly = True
        Me.ServiceDescriptionColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.ServiceDescriptionColumn.Visible = True
        Me.ServiceDescriptionColumn.VisibleIndex = 1
        Me.ServiceDescriptionColumn.Width = 38
        '
        'ImageEdit
        '
        Me.ImageEdit.Name = StringDecoder.DecodeString("", 2)
        '
        'nameColumn
        '
        Me.nameColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.nameColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.nameColumn.Caption = StringDecoder.DecodeString("", 0)
        Me.nameColumn.FieldName = StringDecoder.DecodeString("", 2)
        Me.nameColumn.Name = StringDecoder.DecodeString("", 1)
        Me.nameColumn.OptionsColumn.AllowEdit = False
        Me.nameColumn.OptionsColumn.ReadOnly = True
        Me.nameColumn.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.nameColumn.Visible = True
        Me.nameColumn.VisibleIndex = 2
        Me.nameColumn.Width = 144
        '
        'columnStatus
        '
        Me.columnStatus.AppearanceHeader.Options.UseTextOptions = True
        Me.columnStatus.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.columnStatus.Caption = StringDecoder.DecodeString("", 5)
        Me.columnStatus.FieldName = StringDecoder.DecodeString("", 8)
        Me.columnStatus.Name = StringDecoder.DecodeString("", 1)
        Me.columnStatus.OptionsColumn.AllowEdit = False
        Me.columnStatus.OptionsColumn.ReadOnly = True
        Me.columnStatus.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.columnStatus.Visible = True
        Me.columnStatus.VisibleIndex = 3
        Me.columnStatus.Width = 41
        '
        'pidColumn
        '
        Me.pidColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.pidColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.pidColumn.Caption = StringDecoder.DecodeString("", 0)
        Me.pidColumn.FieldName = StringDecoder.DecodeString("", 2)
        Me.pidColumn.Name = StringDecoder.DecodeString("", 4)
        Me.pidColumn.OptionsColumn.AllowEdit = False
        Me.pidColumn.OptionsColumn.ReadOnly = True
        Me.pidColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.pidColumn.Visible = True
        Me.pidColumn.VisibleIndex = 4
        Me.pidColumn.Width = 69
        '
        'ServiceStartTypeColumn
        '
        Me.ServiceStartTypeColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ServiceStartTypeColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ServiceStartTypeColumn.Caption = StringDecoder.DecodeString("", 4)
        Me.ServiceStartTypeColumn.FieldName = StringDecoder.DecodeString("", 3)
        Me.ServiceStartTypeColumn.Name = StringDecoder.DecodeString("", 2)
        Me.ServiceStartTypeColumn.OptionsColumn.AllowEdit = False
        Me.ServiceStartTypeColumn.OptionsColumn.ReadOnly = True
        Me.ServiceStartTypeColumn.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.ServiceStartTypeColumn.Visible = True
        Me.ServiceStartTypeColumn.VisibleIndex = 5
        Me.ServiceStartTypeColumn.Width = 475
        '
        'ServiceEnabledColumn
        '
        Me.ServiceEnabledColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ServiceEnabledColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ServiceEnabledColumn.Caption = StringDecoder.DecodeString("", 0)
        Me.ServiceEnabledColumn.FieldName = StringDecoder.DecodeString("", 2)
        Me.ServiceEnabledColumn.Name = StringDecoder.DecodeString("", 5)
        Me.ServiceEnabledColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.ServiceEnabledColumn.Visible = True
        Me.ServiceEnabledColumn.VisibleIndex = 6
        Me.ServiceEnabledColumn.Width = 63
        '
        'LanguageColumn
        '
        Me.LanguageColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.LanguageColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LanguageColumn.Caption = StringDecoder.DecodeString("", 5)
        Me.LanguageColumn.FieldName = StringDecoder.DecodeString("", 6)
        Me.LanguageColumn.Name = StringDecoder.DecodeString("", 1)
        Me.LanguageColumn.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'BarManager2
        '
        Me.BarManager2.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar11, Me.Bar2})
        Me.BarManager2.Controller = Me.BarAndDockingController1
        Me.BarManager2.DockControls.Add(Me.BarDockControl1)
        Me.BarManager2.DockControls.Add(Me.BarDockControl2)
        Me.BarManager2.DockControls.Add(Me.BarDockControl3)
        Me.BarManager2.DockControls.Add(Me.BarDockControl4)
        Me.BarManager2.Form = Me
        Me.BarManager2.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnRefresh, Me.barBtnFileProptypes, Me.btnRemove, Me.btnOpenFile})
        Me.BarManager2.MainMenu = Me.Bar2
        Me.BarManager2.MaxItemId = 4
        '
        'Bar11
        '
        Me.Bar11.BarName = StringDecoder.DecodeString("", 2)
        Me.Bar11.DockCol = 0
        Me.Bar11.DockRow = 1
        Me.Bar11.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar11.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRefresh, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barBtnFileProptypes, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRemove, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOpenFile, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar11.Text = StringDecoder.DecodeString("", 0)
        '
        'btnRefresh
        '
        Me.btnRefresh.Caption = StringDecoder.DecodeString("", 2)
        Me.btnRefresh.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 3)), System.Drawing.Image)
        Me.btnRefresh.Id = 0
        Me.btnRefresh.Name = StringDecoder.DecodeString("", 1)
        AddHandler Me.btnRefresh.ItemClick, AddressOf Me.btnRefresh_ItemClick
        '
        'barBtnFileProptypes
        '
        Me.barBtnFileProptypes.Caption = StringDecoder.DecodeString("", 5)
        Me.barBtnFileProptypes.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 0)), System.Drawing.Image)
        Me.barBtnFileProptypes.Id = 1
        Me.barBtnFileProptypes.Name = StringDecoder.DecodeString("", 3)
        AddHandler Me.barBtnFileProptypes.ItemClick, AddressOf Me.barBtnFileProptypes_ItemClick
        '
        'btnRemove
        '
        Me.btnRemove.Caption = StringDecoder.DecodeString("", 4)
        Me.btnRemove.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 8)), System.Drawing.Image)
        Me.btnRemove.Id = 2
        Me.btnRemove.Name = StringDecoder.DecodeString("", 4)
        AddHandler Me.btnRemove.ItemClick, AddressOf Me.btnRemove_ItemClick
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Caption = StringDecoder.DecodeString("", 3)
        Me.btnOpenFile.Glyph = CType(resources.GetObject(StringDecoder.DecodeString("", 0)), System.Drawing.Image)
        Me.btnOpenFile.Id = 3
        Me.btnOpenFile.Name = StringDecoder.DecodeString("", 8)
        AddHandler Me.btnOpenFile.ItemClick, AddressOf Me.btnOpenFile_ItemClick
        '
        'Bar2
        '
        Me.Bar2.BarName = StringDecoder.DecodeString("", 1)
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = StringDecoder.DecodeString("", 3)
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.LookAndFeel.SkinName = StringDecoder.DecodeString("", 0)
        Me.BarAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl1.Size = New System.Drawing.Size(900, 67)
        '
        'BarDockControl2
        '
        Me.BarDockControl2.CausesValidation = False
        Me.BarDockControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarDockControl2.Location = New System.Drawing.Point(0, 413)
        Me.BarDockControl2.Size = New System.Drawing.Size(900, 0)
        '
        'BarDockControl3
        '
        Me.BarDockControl3.CausesValidation = False
        Me.BarDockControl3.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarDockControl3.Location = New System.Drawing.Point(0, 67)
        Me.BarDockControl3.Size = New System.Drawing.Size(0, 346)
        '
        'BarDockControl4
        '
        Me.BarDockControl4.CausesValidation = False
        Me.BarDockControl4.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl4.Location = New System.Drawing.Point(900, 67)
        Me.BarDockControl4.Size = New System.Drawing.Size(0, 346)
        '
        'FileListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        MyBase.Caption = StringDecoder.DecodeString("", 7)
        Me.Controls.Add(Me.viewList)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Name = StringDecoder.DecodeString("", 6)
        Me.Size = New System.Drawing.Size(900, 413)
        AddHandler Me.Load, AddressOf Me.FileListForm_Load
        Me.Controls.SetChildIndex(Me.BarDockControl1, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl2, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl4, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl3, 0)
        Me.Controls.SetChildIndex(Me.viewList, 0)
        Me.Controls.SetChildIndex(Me.TopBanner, 0)
        CType(Me.viewList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewTblGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Private viewList As DevExpress.XtraGrid.GridControl
    Private viewTblGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Private indexColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private ServiceDescriptionColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private nameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private ImageEdit As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Private columnStatus As DevExpress.XtraGrid.Columns.GridColumn
    Private pidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private ServiceStartTypeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private ServiceEnabledColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private LanguageColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private BarManager2 As DevExpress.XtraBars.BarManager
    Private Bar11 As DevExpress.XtraBars.Bar
    Private Bar2 As DevExpress.XtraBars.Bar
    Private BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Private BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Private BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Private BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Private BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Private btnRefresh As DevExpress.XtraBars.BarButtonItem
    Private barBtnFileProptypes As DevExpress.XtraBars.BarButtonItem
    Private btnRemove As DevExpress.XtraBars.BarButtonItem
    Private btnOpenFile As DevExpress.XtraBars.BarButtonItem
End Class
