' Shows a list of items in a DevExpress grid and lets the user refresh, open, inspect or remove
' the selected one. LoadItems calls ScanAll on the my field, then copies each ListViewItem in
' my._items into the _table DataTable. Each row stores its position, so a grid row handle is also
' an index into my._items and my._icons. The constructor localizes captions before any data
' exists. LoadContent must add the table columns before rows are loaded. Toolbar buttons, the
' context menu and double-click all lead to the same handlers, and each action reloads the list
' afterwards.
Imports Localizator

Partial Public Class FileListForm
    Implements IContentPage

    Private ReadOnly my As StartupMonitor

    ''' <summary>
    ''' Running row number used while filling _table; it becomes each row's first column, so the
    ''' third item gets 2 and later reads my._icons(2).
    ''' </summary>
    Private count As Integer

    ''' <summary>
    ''' Backing value for IsLoading. Nothing in this class reads it or sets it; callers set it and
    ''' read it.
    ''' </summary>
    Private _isUpdating As Boolean

    ''' <summary>
    ''' One table is reused for every reload. LoadItems clears its rows but keeps its columns.
    ''' </summary>
    Private ReadOnly _table As New DataTable(StringDecoder.DecodeString("", 3))

    ''' <summary>
    ''' The my field is created before ApplyLocalizedTexts runs, but nothing is scanned until
    ''' LoadContent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        my = New StartupMonitor

        BarAndDockingController1.LookAndFeel.SkinName = StringDecoder.DecodeString("", 8)
        viewList.LookAndFeel.SkinName = StringDecoder.DecodeString("", 2)
        ' Turns off toolbar customization so users cannot rearrange or hide the bars.
        BarManager2.AllowQuickCustomization = False
        BarManager2.AllowCustomization = False
        BarManager2.ShowFullMenus = False

        btnRefresh.Glyph = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 2))
        barBtnFileProptypes.Glyph = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 7))
        btnRemove.Glyph = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 1))
        btnOpenFile.Glyph = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 5))

        ApplyLocalizedTexts()
    End Sub

    Public Property IsUpdating() As Boolean Implements IContentPage.IsLoading
        Get
            Return _isUpdating
        End Get
        Set(ByVal value As Boolean)
            _isUpdating = value
        End Set
    End Property

    ''' <summary>
    ''' The columns must exist before LoadItems adds rows. Their types must match the order of
    ''' values passed to Rows.Add: Integer, String, Boolean, String, Boolean, Boolean, String. If
    ''' anything throws, the error is logged and the later steps, such as the context menu, are
    ''' skipped.
    ''' </summary>
    Public Sub InitializeDataColumns() Implements IContentPage.LoadContent
        Try
            _table.Columns.Add(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 4), 1238), 1238), GetType(Integer))
            _table.Columns.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1239), GetType(String))
            _table.Columns.Add(SG.Tr(StringDecoder.DecodeString("", 5), 1240), GetType(Boolean))
            _table.Columns.Add(SG.Tr(StringDecoder.DecodeString("", 0), 1241), GetType(String))
            _table.Columns.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1020), GetType(Boolean))
            _table.Columns.Add(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 0), 1242), 1242), GetType(Boolean))
            _table.Columns.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1221), GetType(String))
            LoadItems()
            Dim menu As New ContextMenuStrip
            ' Uses 24x24 images so the menu icons match the toolbar glyph size.
            menu.ImageScalingSize = New Size(24, 24)
            With menu
                .Items.Add(SG.Tr(StringDecoder.DecodeString("", 4), 1243), ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 6)), New EventHandler(AddressOf RefreshMenuItem_Click))
                .Items.Add(SG.Tr(StringDecoder.DecodeString("", 2), 1236), ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 4)), New EventHandler(AddressOf PropertiesMenuItem_Click))
                .Items.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1221), ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 6)), New EventHandler(AddressOf RemoveMenuItem_Click))
                .Items.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1247), ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 3)), New EventHandler(AddressOf OpenFileMenuItem_Click))
            End With
            ' All four menu entries use the same handlers as the toolbar buttons.
            viewList.ContextMenuStrip = menu
        Catch x As Exception
            ErrorLogger.Log(x)
        End Try
    End Sub

    ''' <summary>
    ''' Each grid column's FieldName is built from the same SG.Tr arguments as a _table column name,
    ''' so the grid binds to that column. ServiceDescriptionColumn uses code 1250, which has no
    ''' table column. It stays unbound and is filled by View_CustomUnboundColumnData.
    ''' </summary>
    Public Sub ApplyLocalizedTexts() Implements IContentPage.ApplyLocalization
        TopBanner.Text = SG.Tr(StringDecoder.DecodeString("", 3), 1094)

        indexColumn.Caption = SG.Tr(StringDecoder.DecodeString("", 0), 1238)
        indexColumn.FieldName = SG.Tr(StringDecoder.DecodeString("", 0), 1238)
        indexColumn.Name = SG.Tr(StringDecoder.DecodeString("", 0), 1238)

        ServiceDescriptionColumn.Caption = SG.Tr(StringDecoder.DecodeString("", 2), 1250)
        ServiceDescriptionColumn.FieldName = SG.Tr(StringDecoder.DecodeString("", 1), 1250)
        ServiceDescriptionColumn.Name = SG.Tr(StringDecoder.DecodeString("", 8), 1250)

        nameColumn.Caption = SG.Tr(StringDecoder.DecodeString("", 3), 1251)
        nameColumn.FieldName = SG.Tr(StringDecoder.DecodeString("", 6), 1239)
        nameColumn.Name = SG.Tr(StringDecoder.DecodeString("", 3), 1239)

        columnStatus.Caption = SG.Tr(StringDecoder.DecodeString("", 6), 1240)
        columnStatus.FieldName = SG.Tr(StringDecoder.DecodeString("", 7), 1240)
        columnStatus.Name = SG.Tr(StringDecoder.DecodeString("", 2), 1240)

        pidColumn.Caption = SG.Tr(StringDecoder.DecodeString("", 5), 1020)
        pidColumn.FieldName = SG.Tr(StringDecoder.DecodeString("", 3), 1020)
        pidColumn.Name = SG.Tr(StringDecoder.DecodeString("", 7), 1020)

        Me.ServiceStartTypeColumn.Caption = SG.Tr(StringDecoder.DecodeString("", 4), 1241)
        Me.ServiceStartTypeColumn.FieldName = SG.Tr(SG.Tr(StringDecoder.DecodeString("", 4), 1241), 1241)

        Me.ServiceEnabledColumn.Caption = SG.Tr(StringDecoder.DecodeString("", 5), 1222)
        Me.ServiceEnabledColumn.FieldName = SG.Tr(StringDecoder.DecodeString("", 7), 1242)
        Me.ServiceEnabledColumn.Name = SG.Tr(StringDecoder.DecodeString("", 5), 1242)

        LanguageColumn.Caption = SG.Tr(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 1), 1221), 1221), 1221)
        LanguageColumn.FieldName = SG.Tr(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 0), 1221), 1221), 1221)
        LanguageColumn.Name = SG.Tr(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 6), 1221), 1221), 1221)

        ' BARMANAGER2
        Bar11.BarName = SG.Tr(SG.Tr(StringDecoder.DecodeString("", 8), 1081), 1081)
        Bar11.Text = SG.Tr(SG.Tr(StringDecoder.DecodeString("", 6), 1081), 1081)

        btnRefresh.Caption = SG.Tr(StringDecoder.DecodeString("", 2), 1243)
        barBtnFileProptypes.Caption = SG.Tr(StringDecoder.DecodeString("", 7), 1236)
        btnRemove.Caption = SG.Tr(StringDecoder.DecodeString("", 3), 1221)
        btnOpenFile.Caption = SG.Tr(StringDecoder.DecodeString("", 3), 1247)
        Bar2.BarName = SG.Tr(SG.Tr(StringDecoder.DecodeString("", 8), 1252), 1252)
        Bar2.Text = SG.Tr(SG.Tr(StringDecoder.DecodeString("", 2), 1252), 1252)

        MyBase.Caption = SG.Tr(StringDecoder.DecodeString("", 3), 1094)
    End Sub

    ''' <summary>
    ''' Reads the path from the first selected row and hands it to Process.Start, which opens it
    ''' with its associated program. With no selection, GetValue(0) throws and the exception is only
    ''' logged.
    ''' </summary>
    Private Sub OpenFileMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim Path As String = viewTblGridView.GetRowCellDisplayText(CInt(Me.viewTblGridView.GetSelectedRows.GetValue(0)),
                                                              Me.viewTblGridView.Columns(SG.Tr(StringDecoder.DecodeString("", 8), 1221)))

            Diagnostics.Process.Start(Path)

            ' Reloads after opening so the list shows any change the launched file made.
            LoadItems()
        Catch x As Exception
            ErrorLogger.Log(x)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the item name, then the file's version resource fields, with the full path fourth,
    ''' and shows them with the file's large icon in a modal FilePropertiesForm.
    ''' </summary>
    Private Sub PropertiesMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim Path As String = viewTblGridView.GetRowCellDisplayText(CInt(Me.viewTblGridView.GetSelectedRows.GetValue(0)),
                                                              Me.viewTblGridView.Columns(StringDecoder.DecodeString("", 5)))
            Dim itemName As String = viewTblGridView.GetRowCellDisplayText(CInt(Me.viewTblGridView.GetSelectedRows.GetValue(0)),
                                                              Me.viewTblGridView.Columns(StringDecoder.DecodeString("", 1)))
            Try

                Dim strArray As List(Of String) = New List(Of String)()

                ' A missing file gets an error message and no dialog.
                If Not IO.File.Exists(Path) Then
                    MessageBoxHelper.ShowError(String.Format(SG.Tr(StringDecoder.DecodeString("", 1), 1214), Path))
                    Exit Sub
                End If

                Dim info = Diagnostics.FileVersionInfo.GetVersionInfo(Path)

                ' If reading a version field throws, the list stays partly filled and the dialog
                ' is still shown.
                Try

                    strArray.Add(itemName)
                    strArray.Add(info.OriginalFilename)
                    strArray.Add(info.InternalName)
                    strArray.Add(Path)
                    strArray.Add(info.ProductName)
                    strArray.Add(info.ProductVersion)
                    strArray.Add(info.CompanyName)
                    strArray.Add(info.FileDescription)
                    strArray.Add(info.FileVersion)
                    strArray.Add(info.LegalCopyright)
                    strArray.Add(info.LegalTrademarks)
                    strArray.Add(info.Language)
                    strArray.Add(info.Comments)
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try

                ' The icon is optional. If extraction fails it stays Nothing and the dialog opens
                ' without it.
                Dim icon As Image = Nothing
                Try
                    icon = IconExtractor.GetIcon(Path, IconExtractor.IconSize.Large, "").ToBitmap
                Catch e1 As Exception
                    ErrorLogger.Log(e1)
                End Try

                ' Using disposes the dialog once ShowDialog returns.
                Using frmInfo = New FilePropertiesForm(strArray, icon, itemName)
                    frmInfo.ShowDialog()
                End Using
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try

        Catch x As Exception
            ErrorLogger.Log(x)
        End Try
    End Sub

    Private Sub RemoveMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim itemName As String =
                viewTblGridView.GetRowCellDisplayText(
                    CInt(Me.viewTblGridView.GetSelectedRows.GetValue(0)), Me.viewTblGridView.Columns(SG.Tr(StringDecoder.DecodeString("", 7), 1239)))

            ' The first selected row handle is used directly as an index into my._items. This
            ' holds because LoadItems adds rows in the same order as _items.
            Dim lvi As ListViewItem = my._items(CInt(Me.viewTblGridView.GetSelectedRows.GetValue(0)))

            ' Removal happens only on a Yes answer. The wait cursor is restored in Finally even if
            ' RemoveItem throws.
            If MessageBoxHelper.AskYesNo(String.Format(SG.Tr(StringDecoder.DecodeString("", 7), 1216), itemName)) = DialogResult.Yes Then

                Try
                    Cursor = Cursors.WaitCursor
                    my.RemoveItem(lvi)
                Catch x As Exception
                    ErrorLogger.Log(x)
                Finally
                    Cursor = Cursors.Default
                End Try
            End If

            ' Reloads whether or not the user confirmed.
            LoadItems()
        Catch x As Exception
            ErrorLogger.Log(x)
        End Try
    End Sub

    ''' <summary>
    ''' Called after every action to rebuild the whole table from a fresh ScanAll. The cursor is
    ''' reset in Finally, so a failed scan does not leave the wait cursor showing.
    ''' </summary>
    Private Sub LoadItems()
        Try
            _table.Clear()
            Cursor = Cursors.WaitCursor
            my.ScanAll()
            count = 0

            Dim lvi As ListViewItem

            For Each lvi In my._items

                ' SubItems 2 and 4 become Booleans by comparing their text with one fixed SG.Tr
                ' string. lvi.Checked fills the sixth column directly.
                _table.Rows.Add(count, lvi.SubItems(0).Text, _
                    lvi.SubItems(2).Text = SG.Tr(StringDecoder.DecodeString("", 3), 1034), lvi.SubItems(3).Text, _
                    lvi.SubItems(4).Text = SG.Tr(StringDecoder.DecodeString("", 5), 1034), lvi.Checked, lvi.SubItems(5).Text)
                count += 1

            Next

            ' Setting DataSource again after each reload points the grid at the refreshed rows.
            viewList.DataSource = _table

        Catch x As Exception
            ErrorLogger.Log(x)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Passes the selected item to my.MoveItem. The flag is True only when the row's display text
    ''' in the 1242 column equals the SG.Tr 1249 string.
    ''' </summary>
    Private Sub MoveSelectedItem(ByVal e As EventArgs)

        ' This check sits outside the Try, so a null argument reaches the caller instead of being
        ' logged.
        If e Is Nothing Then
            Throw New ArgumentNullException(StringDecoder.DecodeString("", 4))
        End If

        Try

            Cursor = Cursors.WaitCursor
            Dim lvi As ListViewItem = my._items(CInt(Me.viewTblGridView.GetSelectedRows.GetValue(0)))
            Dim startType As String =
                viewTblGridView.GetRowCellDisplayText(CInt(Me.viewTblGridView.GetSelectedRows.GetValue(0)),
                                                      Me.viewTblGridView.Columns(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 8), 1242), 1242)))


            Dim bDis As Boolean
            bDis = (startType = SG.Tr(StringDecoder.DecodeString("", 5), 1249))

            my.MoveItem(lvi, bDis)
        Catch x As Exception
            ErrorLogger.Log(x)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub RefreshMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        LoadItems()
    End Sub

    Private Sub FileListForm_Load(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Supplies the unbound icon cell on read requests only. The row's stored index picks the entry
    ''' in my._icons.
    ''' </summary>
    Private Sub View_CustomUnboundColumnData(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs)

        If e.Column.FieldName = SG.Tr(StringDecoder.DecodeString("", 5), 1250) AndAlso e.IsGetData Then

            Dim n As Integer = CInt(viewTblGridView.GetRowCellValue(e.RowHandle, SG.Tr(SG.Tr(StringDecoder.DecodeString("", 2), 1238), 1238)))
            ' An item without an icon leaves the cell empty.
            If my._icons(n) Is Nothing Then
                Return
            End If

            ' The grid gets its own Bitmap copy, so the temporary from ToBitmap can be disposed
            ' here.
            Using bmp As Bitmap = my._icons(n).ToBitmap()
                e.Value = New Bitmap(bmp)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Any edit in the grid goes to MoveSelectedItem. Since e is never null here, the null check
    ''' there does not fire.
    ''' </summary>
    Private Sub View_GridView1_CellValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs)
        MoveSelectedItem(e)
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens the same properties dialog as the menu entry.
    ''' </summary>
    Private Sub viewTblGridView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        PropertiesMenuItem_Click(sender, e)
    End Sub

    Private Sub btnRefresh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        LoadItems()
    End Sub

    ''' <summary>
    ''' Toolbar handlers forward to the matching menu handler only when the click event has
    ''' arguments.
    ''' </summary>
    Private Sub barBtnFileProptypes_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If Not e Is Nothing Then
            PropertiesMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub btnRemove_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If Not e Is Nothing Then
            RemoveMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub btnOpenFile_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If Not e Is Nothing Then
            OpenFileMenuItem_Click(sender, e)
        End If
    End Sub

End Class
