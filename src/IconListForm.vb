''' <summary>
''' Builds a list of entries, each held as a ten-column ListView row, whose icon and display name
''' the user can change, restore and then write back through FileAssociations. LoadContent runs
''' InitializeListViewComponent under a titled progress dialog. That method fills lvOverView and
''' ilOverView through ShowSystemInfo and CreateSystemInfo, then attaches a context menu whose
''' handlers forward to the same routines as the toolbar buttons. ChangeIcon, btnRename_ItemClick
''' and RecoveryItem only change row columns and set column 8 to "Waiting"; nothing is written until
''' ApplyChanges calls WriteWaitingRows, which turns each waiting row into FileAssociations calls
''' and marks it "Optimized". This class only appends icons to the shared image list, and each row
''' points at its newest icon by index.
''' </summary>
Public Class IconListForm
    Implements IContentPage

#Region "Private Properties"
    ''' <summary>
    ''' Context menu for the list; it stays Nothing until InitializeListViewComponent creates it and
    ''' assigns it to lvOverView, and each later call of that method replaces it with a new one.
    ''' </summary>
    Private tcmOverView As ContextMenuStrip
    ''' <summary>
    ''' Backing field of IsLoading; within this class it is only read and written through that
    ''' property.
    ''' </summary>
    Private _isLoading As Boolean
#End Region

#Region "Initialization"
    ''' <summary>
    ''' InitializeComponent has to run first, because every later line touches the bar controller,
    ''' the bar manager and the buttons it creates; localization comes last so the captions are set
    ''' on controls that already exist.
    ''' </summary>
    Public Sub New()
        ' Инициализируем компоненты
        InitializeComponent()
        ' Задаём стиль на форме
        barAndDockingController.LookAndFeel.SkinName = "Black"
        ' Отключим возможность переделывания меню
        barManager.AllowQuickCustomization = False
        ' Отключим возможность переделывания меню
        barManager.AllowCustomization = False
        ' Переводим в упрощённый режим закладки
        barManager.ShowFullMenus = False
        ' Задаём иконки пунктам меню
        btnChangeIcon.Glyph = ImageLoader.GetImageFromResources("111")
        ' Each toolbar glyph is looked up by a resource key; btnUpdate is not given a glyph here.
        btnRename.Glyph = ImageLoader.GetImageFromResources("095")
        btnRestore.Glyph = ImageLoader.GetImageFromResources("12")
        btnRestoreAll.Glyph = ImageLoader.GetImageFromResources("09")
        btnApply.Glyph = ImageLoader.GetImageFromResources("48")
        ' Переводим компонент
        ApplyLocalization()
    End Sub

    ''' <summary>
    '''  Перевод на текущий язык
    ''' </summary>
    Public Sub ApplyLocalization() Implements IContentPage.ApplyLocalization
        ' Собираем текст для перевода
        aiBarLinks.BarName = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1081)
        ' Every caption comes from Localizator.SG.Tr with a numeric id; the method only assigns
        ' bar and button texts, so calling it again after a language change leaves the list rows
        ' untouched.
        aiBarLinks.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1081)
        btnChangeIcon.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1565)
        btnRename.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1563)
        btnRestore.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1566)
        btnRestoreAll.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1567)
        btnApply.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1568)
        barInfo.BarName = Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1252)
        barInfo.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1252)
        btnUpdate.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1607)
    End Sub

    ''' <summary>
    ''' Implements LoadContent: the list is not built in the constructor but here, by handing
    ''' InitializeListViewComponent to ProgressDialog.ShowTitled as the work to run under a titled
    ''' dialog.
    ''' </summary>
    Public Sub RunWithProgress() Implements IContentPage.LoadContent
        ProgressDialog.ShowTitled(Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1564), AddressOf InitializeListViewComponent)
    End Sub

    ''' <summary>
    ''' Context menu items raise plain EventArgs, so the TryCast yields Nothing; the toolbar
    ''' handlers it forwards to never read e, so this is harmless and the menu and toolbar share one
    ''' code path.
    ''' </summary>
    Private Sub ContextApply(ByVal sender As Object, ByVal e As EventArgs)
        ApplyChanges(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Forwards to RestoreAll, which marks every row, not only the selected one.
    ''' </summary>
    Private Sub ContextRestoreAll(ByVal sender As Object, ByVal e As EventArgs)
        RestoreAll(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Forwards to the toolbar restore handler, which returns early when no row is selected.
    ''' </summary>
    Private Sub ContextRecoveryItem(ByVal sender As Object, ByVal e As EventArgs)
        btnRestore_ItemClick(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Forwards to the rename handler; with no selected row that handler throws inside its Try and
    ''' does nothing.
    ''' </summary>
    Private Sub ContextRename(ByVal sender As Object, ByVal e As EventArgs)
        btnRename_ItemClick(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Forwards to ChangeIcon, which likewise does nothing when no row is selected.
    ''' </summary>
    Private Sub ContextChangeIcon(ByVal sender As Object, ByVal e As EventArgs)
        ChangeIcon(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Adds one row per CreateSystemInfo call in a fixed order, and the order matters: the last
    ''' line selects index 0, and rename and restore address the Motherboard and Video card rows by
    ''' their positions 5 and 6. Those two calls are the only ones that pass a non-empty optimize
    ''' property, which pairs them.
    ''' </summary>
    Private Sub ShowSystemInfo()
        ' Rows that pass an empty path and a signature, like this first one, keep their translated
        ' label as the name and get their custom icon from FileAssociations.ReadSignatureIcon.
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Operation system", 1153),
                             "",
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 1),
                             "",
                             StringDecoder.DecodeString("", 0)
                             )
        ' Rows that pass a path and an empty signature get their name from
        ' FileAssociations.ReadName when it returns text, and their custom icon from
        ' ReadStateIcon.
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("System uptime", 1569),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 2),
                             "",
                             StringDecoder.DecodeString("", 4)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Last check", 1115),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 7),
                             "",
                             StringDecoder.DecodeString("", 2)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("System Drive", 1570),
                             StringDecoder.DecodeString("", 8),
                             "",
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 7)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr(Localizator.SG.Tr("Processor", 1109), 1109),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 0),
                             StringDecoder.DecodeString("", 2),
                             "",
                             StringDecoder.DecodeString("", 0)
                             )
        ' Index 5 in the list; its optimize property makes CreateSystemInfo append a suffix to the
        ' name, and rename and restore rewrite row 6 together with this one.
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr(Localizator.SG.Tr("Motherboard", 1571), 1571),
                             StringDecoder.DecodeString("", 6),
                             "",
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 0),
                             Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Chipon", 1602), 1602), 1602),
                             StringDecoder.DecodeString("", 0)
                             )
        ' Index 6, the partner of row 5; its optimize property selects the other suffix branch in
        ' CreateSystemInfo.
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr(Localizator.SG.Tr("Video card", 1571), 1571),
                             StringDecoder.DecodeString("", 0),
                             "",
                             StringDecoder.DecodeString("", 0),
                             StringDecoder.DecodeString("", 8),
                             Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("NVIDIA GeForce RTX 2070 with Max-Q Design", 1604), 1604), 1604),
                             StringDecoder.DecodeString("", 1)
                             )
        ' Processes pending window messages between groups of rows, so repaints and input are
        ' handled while the long run of calls continues on this thread.
        Windows.Forms.Application.DoEvents()
        ' From here through Windows update the rows pass a signature and no path, so the label is
        ' the name and the icon comes from ReadSignatureIcon.
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Disk type", 1572),
                             "",
                             StringDecoder.DecodeString("", 5),
                             StringDecoder.DecodeString("", 0),
                             StringDecoder.DecodeString("", 4),
                             "",
                             StringDecoder.DecodeString("", 3)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Disk usage", 1573),
                             "",
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 0),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 5)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("IsSsd/IsHdd", 1574),
                             "",
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 7)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Operative memo", 1575),
                             "",
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 7),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 2)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Memory", 1576),
                             "",
                             StringDecoder.DecodeString("", 0),
                             StringDecoder.DecodeString("", 5),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 8)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Monitors", 1577),
                             "",
                             StringDecoder.DecodeString("", 2),
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 3)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Battery", 1578),
                             "",
                             StringDecoder.DecodeString("", 7),
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 0),
                             "",
                             StringDecoder.DecodeString("", 2)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Internet connection", 1579),
                             "",
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 2),
                             StringDecoder.DecodeString("", 4),
                             "",
                             StringDecoder.DecodeString("", 6)
                             )
        Windows.Forms.Application.DoEvents()
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Bitlocker", 1580),
                             "",
                             StringDecoder.DecodeString("", 1),
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 7),
                             "",
                             StringDecoder.DecodeString("", 5)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Backup power", 1581),
                             "",
                             StringDecoder.DecodeString("", 5),
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 2),
                             "",
                             StringDecoder.DecodeString("", 8)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Windows update", 1582),
                             "",
                             StringDecoder.DecodeString("", 1),
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 4),
                             "",
                             StringDecoder.DecodeString("", 3)
                             )
        ' From here through Disk check the rows are path based again.
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Antivirus", 1583),
                             StringDecoder.DecodeString("", 0),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 6)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Action center", 1123),
                             StringDecoder.DecodeString("", 8),
                             "",
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 0),
                             "",
                             StringDecoder.DecodeString("", 8)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Firewall", 1584),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 2),
                             "",
                             StringDecoder.DecodeString("", 0)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("User protection management", 1585),
                             StringDecoder.DecodeString("", 1),
                             "",
                             StringDecoder.DecodeString("", 2),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 4)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("AntiSpyware", 1586),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 6),
                             "",
                             StringDecoder.DecodeString("", 3)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Remote acces service", 1587),
                             StringDecoder.DecodeString("", 7),
                             "",
                             StringDecoder.DecodeString("", 1),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 7)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Remote desktop service", 1588),
                             StringDecoder.DecodeString("", 2),
                             "",
                             StringDecoder.DecodeString("", 0),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 5)
                             )
        Windows.Forms.Application.DoEvents()
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Disk defragmentation", 1589),
                             StringDecoder.DecodeString("", 6),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 7),
                             "",
                             StringDecoder.DecodeString("", 1)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Windows updater", 1590),
                             StringDecoder.DecodeString("", 6),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 8),
                             "",
                             StringDecoder.DecodeString("", 3)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("App updater", 1591),
                             StringDecoder.DecodeString("", 1),
                             "",
                             StringDecoder.DecodeString("", 0),
                             StringDecoder.DecodeString("", 1),
                             "",
                             StringDecoder.DecodeString("", 5)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Driver updater", 1592),
                             StringDecoder.DecodeString("", 8),
                             "",
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 0),
                             "",
                             StringDecoder.DecodeString("", 8)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("SSD-information", 1593),
                             StringDecoder.DecodeString("", 2),
                             "",
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 1),
                             "",
                             StringDecoder.DecodeString("", 6)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Device management", 1594),
                             StringDecoder.DecodeString("", 7),
                             "",
                             StringDecoder.DecodeString("", 7),
                             StringDecoder.DecodeString("", 1),
                             "",
                             StringDecoder.DecodeString("", 4)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Disk check", 1595),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 6),
                             "",
                             StringDecoder.DecodeString("", 3)
                             )
        Windows.Forms.Application.DoEvents()
        ' The remaining rows are signature based.
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr(Localizator.SG.Tr("Send report", 1109), 1109),
                             "",
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 4),
                             "",
                             StringDecoder.DecodeString("", 5)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Send feedback", 1596),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 7),
                             StringDecoder.DecodeString("", 2),
                             "",
                             StringDecoder.DecodeString("", 2)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Cory paste", 1597),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 8),
                             "",
                             StringDecoder.DecodeString("", 4)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Save repair", 1598),
                             "",
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 5),
                             "",
                             StringDecoder.DecodeString("", 2)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Restore", 1599),
                             "",
                             StringDecoder.DecodeString("", 6),
                             StringDecoder.DecodeString("", 5),
                             StringDecoder.DecodeString("", 0),
                             "",
                             StringDecoder.DecodeString("", 4)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Settings", 1600),
                             "",
                             StringDecoder.DecodeString("", 8),
                             StringDecoder.DecodeString("", 4),
                             StringDecoder.DecodeString("", 3),
                             "",
                             StringDecoder.DecodeString("", 3)
                             )
        CreateSystemInfo(Me.lvOverView,
                             Me.ilOverView,
                             Localizator.SG.Tr("Cleaning", 1601),
                             "",
                             StringDecoder.DecodeString("", 1),
                             StringDecoder.DecodeString("", 3),
                             StringDecoder.DecodeString("", 7),
                             "",
                             StringDecoder.DecodeString("", 1)
                             )
        Windows.Forms.Application.DoEvents()
        ' Index 0 is the Operating system row; selecting it gives the selection-based handlers a
        ' row to work on right after loading, and it needs at least one row in the list.
        Me.lvOverView.Items(0).Selected = True
    End Sub

#End Region

#Region "Private methods"
    ''' <summary>
    ''' Builds one ten-column row: 0 display name, 1 path, 2 signature, 3 and 4 custom icon file and
    ''' index, 5 and 6 default icon file and index, 7 optimize property, 8 state, 9 original label.
    ''' It adds the row and its icon to the list and image list passed in, and keeps no state of its
    ''' own. The other methods read and write these column numbers directly.
    ''' </summary>
    Private Shared Sub CreateSystemInfo(ByVal lvWhere As ListView, ByVal ilWhere As ImageList, ByVal ifItemName As String, ByVal ifPath As String, ByVal ifSignature As String, ByVal ifFrom As String, ByVal ifIconIndex As String, ByVal ifOptimizeProperty As String, ByVal ifReserved As String)
        Dim icImage As Icon
        Dim ifDetailInfo As String()
        ' New String(1) makes two elements, indexes 0 and 1, both Nothing; if neither a signature
        ' nor a path is given, this array is kept as it is.
        Dim ifDetailInfo1 As String() = New String(1) {}
        ' New String(9) makes ten elements, one per column; columns 3 and 4 are filled further
        ' down.
        ifDetailInfo = New String(9) {}
        ' Собираем в массив информацию о текущем установленном или обнаруженном приложении
        If ifPath <> "" AndAlso FileAssociations.ReadName(ifPath) <> "" Then
            ' A non-empty name from FileAssociations.ReadName replaces the translated label for
            ' path-based rows.
            ifDetailInfo(0) = FileAssociations.ReadName(ifPath)
            If ifDetailInfo(0) Is Nothing Then
                ifDetailInfo(0) = ifItemName
            End If
        Else
            ' Signature-based rows, and path rows whose ReadName gives nothing, show the
            ' translated label.
            ifDetailInfo(0) = ifItemName
        End If
        ' A property equal to the id 1602 text gets the id 1603 suffix, and one equal to the id
        ' 1604 text gets the id 1605 suffix; any other value, including empty, leaves the name
        ' bare. WriteWaitingRows and rename later strip that suffix at its first "(".
        If ifOptimizeProperty = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enabled", 1602), 1602), 1602) Then
            ifDetailInfo(0) = ifDetailInfo(0) + Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Chipon", 1603), 1603), 1603), 1603), 1603)
        ElseIf ifOptimizeProperty = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Chipon", 1604), 1604), 1604) Then
            ifDetailInfo(0) = ifDetailInfo(0) + Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disabled", 1605), 1605), 1605), 1605), 1605)
        End If
        ' Path and signature go into columns 1 and 2 unchanged, because WriteWaitingRows passes
        ' them to FileAssociations as keys.
        ifDetailInfo(1) = ifPath
        ifDetailInfo(2) = ifSignature
        ' Columns 5 and 6 hold the default icon source, which RecoveryItem reloads and ChangeIcon
        ' compares against.
        ifDetailInfo(5) = ifFrom
        ifDetailInfo(6) = ifIconIndex
        ' Column 7 is the pairing property; rename and restore test it to decide whether to
        ' re-append a suffix and touch the partner row.
        ifDetailInfo(7) = ifOptimizeProperty
        ' Initial state "Exist"; edits set "Waiting", ChangeIcon may set "Norm", and only rows in
        ' "Waiting" are written by WriteWaitingRows.
        ifDetailInfo(8) = "Exist"
        ' Column 9 keeps the original label: RecoveryItem rebuilds the name from it, and
        ' WriteWaitingRows compares against it to choose between SetName and ResetName.
        ifDetailInfo(9) = ifItemName
        ' The signature wins over the path: a row that has both asks ReadSignatureIcon only.
        If ifSignature <> "" Then
            ifDetailInfo1 = FileAssociations.ReadSignatureIcon(ifSignature)
        ElseIf ifPath <> "" Then
            ifDetailInfo1 = FileAssociations.ReadStateIcon(ifOptimizeProperty, ifPath)
        End If
        ' A Nothing result becomes two empty strings, so the empty tests below and in ChangeIcon
        ' treat the row as having no custom icon.
        If ifDetailInfo1 Is Nothing Then
            ifDetailInfo(3) = ""
            ifDetailInfo(4) = ""
        Else
            ' A returned pair is used as file and icon index of the custom icon.
            ifDetailInfo(3) = ifDetailInfo1(0)
            ifDetailInfo(4) = ifDetailInfo1(1)
        End If
        ' Кладём собранную информацию
        Dim ifItem As New ListViewItem(ifDetailInfo)
        ' Пытаемся подгрузить к нему иконку
        If ifDetailInfo(3) <> "" Then
            ' With a custom icon file in column 3, its index in column 4 is converted and that
            ' icon is loaded.
            icImage = IconExtractor.GetIcon(ifDetailInfo(3), Convert.ToInt32(ifDetailInfo(4)))
        Else
            ' Otherwise the default source is used. A row whose columns 3 and 4 stayed Nothing
            ' also lands here, because in VB a Nothing string compares equal to "".
            icImage = IconExtractor.GetIcon(ifFrom, Convert.ToInt32(ifIconIndex))
        End If
        ' Если иконка загружена ...
        If icImage IsNot Nothing Then
            ' The icon is appended, so its index is the new count minus one: with 7 images already
            ' present it becomes index 7.
            ilWhere.Images.Add(icImage)
            ' A row whose icon failed to load keeps the ListViewItem default ImageIndex of -1 and
            ' shows no image.
            ifItem.ImageIndex = ilWhere.Images.Count - 1
        End If
        ' Подгружаем в ListView
        lvWhere.Items.Add(ifItem)
    End Sub


    ''' <summary>
    ''' Lets the user choose a new icon for the selected row, starting from its current icon. It
    ''' updates columns 3 and 4 and the row image, and sets the state so Apply will write it. Any
    ''' exception, including SelectedItems(0) failing when nothing is selected, is swallowed by the
    ''' empty Catch and leaves the row unchanged.
    ''' </summary>
    Private Sub ChangeIcon(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            Dim ifCurrentInfo As ListView = Me.CurrentInfo
            Dim ilCurrentInfo As ImageList = Me.ImageListField
            ' Получаем информацию о том, каким приложением ассоциируется текущий файл
            Dim ifAssociatedFileName As String = ifCurrentInfo.SelectedItems(0).SubItems(3).Text
            If ifAssociatedFileName = "" Then
                ifAssociatedFileName = ifCurrentInfo.SelectedItems(0).SubItems(5).Text
            End If
            ' The index falls back the same way, from column 4 to column 6, and must be numeric
            ' for the conversion.
            Dim ifIndexInfo As String = ifCurrentInfo.SelectedItems(0).SubItems(4).Text
            If ifIndexInfo = "" Then ifIndexInfo = ifCurrentInfo.SelectedItems(0).SubItems(6).Text
            Dim ifIndex As Integer = Convert.ToInt32(ifIndexInfo)
            ' The builder carries the starting path in and, with a capacity of 500 characters,
            ' receives the chosen path back from PickIcon.
            Dim sbAssociatedPath As New System.Text.StringBuilder(ifAssociatedFileName, 500)
            Dim sbIcoResult As Integer = IconExtractor.PickIcon(Me.Handle, sbAssociatedPath, sbAssociatedPath.Capacity, ifIndex)
            ifAssociatedFileName = sbAssociatedPath.ToString()
            With ifCurrentInfo ' lvOverView
                ' Only a nonzero result from PickIcon leads to any change of the row.
                If sbIcoResult <> 0 Then
                    Dim icIco As Icon = IconExtractor.GetIcon(ifAssociatedFileName, ifIndex)
                    ' The choice is compared with whichever pair is in effect: the default columns
                    ' 5 and 6 when no custom icon is set, otherwise columns 3 and 4. Picking the
                    ' same file and index leaves the state as it was.
                    If .SelectedItems(0).SubItems(3).Text = "" Then
                        If .SelectedItems(0).SubItems(5).Text <> ifAssociatedFileName Or .SelectedItems(0).SubItems(6).Text <> Convert.ToString(ifIndex) Then
                            .SelectedItems(0).SubItems(8).Text = "Waiting"
                        End If
                    Else
                        If .SelectedItems(0).SubItems(3).Text <> ifAssociatedFileName Or .SelectedItems(0).SubItems(4).Text <> Convert.ToString(ifIndex) Then
                            .SelectedItems(0).SubItems(8).Text = "Waiting"
                        End If
                    End If
                    ' Also true for a row already waiting from an earlier rename or restore, so
                    ' the chosen icon is stored in that case too.
                    If .SelectedItems(0).SubItems(8).Text = "Waiting" Then
                        .SelectedItems(0).SubItems(3).Text = ifAssociatedFileName
                        .SelectedItems(0).SubItems(4).Text = Convert.ToString(ifIndex)
                        ilCurrentInfo.Images.Add(icIco)
                        Windows.Forms.Application.DoEvents()
                        ' The row is set to no image, messages are processed, and then it points
                        ' at the icon just appended, so the list draws the new image for it.
                        .SelectedItems(0).ImageIndex = -1
                        Windows.Forms.Application.DoEvents()
                        .SelectedItems(0).ImageIndex = ilCurrentInfo.Images.Count - 1
                    End If
                    ' If the custom pair now equals the default pair, for example default file
                    ' with index 2 picked back as the same file with index 2, the row becomes
                    ' "Norm" and WriteWaitingRows skips it. Columns 3 and 4 stay filled in that
                    ' case.
                    If (.SelectedItems(0).SubItems(3).Text = .SelectedItems(0).SubItems(5).Text) And (.SelectedItems(0).SubItems(4).Text = .SelectedItems(0).SubItems(6).Text) Then .SelectedItems(0).SubItems(8).Text = "Norm"
                End If
            End With
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Writes every row in the "Waiting" state through FileAssociations and then marks it
    ''' "Optimized", so a second Apply does not write it again. For each such row exactly one of
    ''' SetIcon or ResetIcon and exactly one of SetName or ResetName is called, because each pair of
    ''' conditions is complementary.
    ''' </summary>
    Private Shared Sub WriteWaitingRows(ByVal ifCurrentInfo As ListView)
        ' Пробегаем по элементам листа
        For Each SUItem As ListViewItem In ifCurrentInfo.Items
            ' Declared inside the loop, and assigned before use on every waiting row.
            Dim SUName As String
            ' Если элемент в ОЖИДАНИИ ...
            If SUItem.SubItems(8).Text = "Waiting" Then
                ' Условный оператор ... Если есть пути до файла и описание ...
                If SUItem.SubItems(7).Text <> "" Then SUName = SUItem.Text.Split("("c)(0) Else SUName = SUItem.Text
                ' Оператор ... Если есть путь до файла ...
                If SUItem.SubItems(3).Text <> "" Then FileAssociations.SetIcon(SUName, SUItem.SubItems(1).Text, SUItem.SubItems(2).Text, SUItem.SubItems(7).Text, SUItem.SubItems(3).Text, SUItem.SubItems(4).Text)
                ' A name that differs from the original label in column 9 is written for the path
                ' in column 1.
                If SUName <> SUItem.SubItems(9).Text Then FileAssociations.SetName(SUItem.SubItems(1).Text, SUName)
                ' An empty column 3, as left by RecoveryItem, resets the icon instead.
                If SUItem.SubItems(3).Text = "" Then FileAssociations.ResetIcon(SUItem.SubItems(1).Text, SUItem.SubItems(2).Text, SUItem.SubItems(7).Text)
                ' A name equal to the original label resets the stored name instead of writing it.
                If SUName = SUItem.SubItems(9).Text Then FileAssociations.ResetName(SUItem.SubItems(1).Text)
                ' Leaves the row out of any later WriteWaitingRows pass until an edit marks it
                ' again.
                SUItem.SubItems(8).Text = "Optimized"
            End If
        Next
    End Sub
#End Region

#Region "Public functions"
    ''' <summary>
    ''' Part of IContentPage; it only stores the flag, and nothing in this class changes its
    ''' behavior based on it.
    ''' </summary>
    Public Property IsLoading As Boolean Implements IContentPage.IsLoading
        Get
            Return _isLoading
        End Get
        Set(value As Boolean)
            _isLoading = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same list as lvOverView, so methods that use CurrentInfo and those that use
    ''' lvOverView work on one control.
    ''' </summary>
    Private ReadOnly Property CurrentInfo As ListView
        Get
            Return Me.lvOverView
        End Get
    End Property

    ''' <summary>
    ''' Returns ilOverView, the image list all row icons are appended to.
    ''' </summary>
    Private ReadOnly Property ImageListField As ImageList
        Get
            Return Me.ilOverView
        End Get
    End Property

    ''' <summary>
    ''' Renames the selected row through InputDialog, keeping any pairing suffix, and marks it
    ''' "Waiting". For a paired row the partner row at index 5 or 6 gets the same base name with the
    ''' opposite suffix. Errors, including no selection, are swallowed.
    ''' </summary>
    Private Sub btnRename_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim ifCurrentPath As String
        Dim ifCurrentInfo As ListView = Me.CurrentInfo
        Try
            ' Rows without a pairing property are edited as their whole text; paired rows are
            ' edited without the suffix, from the first "(" on.
            If ifCurrentInfo.SelectedItems(0).SubItems(7).Text = "" Then
                ifCurrentPath = ifCurrentInfo.SelectedItems(0).Text
            Else
                ifCurrentPath = ifCurrentInfo.SelectedItems(0).Text.Split("("c)(0)
            End If
            With New InputDialog()
                .InputEdit.Text = ifCurrentPath
                ' Only DialogResult.Yes counts as confirmation; any other result leaves the row
                ' untouched.
                If .ShowDialog() = DialogResult.Yes Then
                    If ifCurrentInfo.SelectedItems(0).SubItems(7).Text = "" Then
                        ifCurrentInfo.SelectedItems(0).Text = .InputEdit.Text
                    ElseIf ifCurrentInfo.SelectedItems(0).SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enabled", 1602), 1602), 1602) Then
                        ifCurrentInfo.SelectedItems(0).Text = .InputEdit.Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enabled", 1603), 1603), 1603), 1603), 1603)
                        lvOverView.Items(6).Text = .InputEdit.Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disabled", 1605), 1605), 1605), 1605), 1605)
                    ElseIf ifCurrentInfo.SelectedItems(0).SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Жмяк", 1604), 1604), 1604) Then
                        ifCurrentInfo.SelectedItems(0).Text = .InputEdit.Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disabled", 1605), 1605), 1605), 1605), 1605)
                        lvOverView.Items(5).Text = .InputEdit.Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enabled", 1603), 1603), 1603), 1603), 1603)
                    End If
                    ' Only the selected row is marked; the partner row's text changes but its
                    ' state does not.
                    ifCurrentInfo.SelectedItems(0).SubItems(8).Text = "Waiting"
                End If
            End With
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns without change when nothing is selected, so RecoveryItem always gets a row.
    ''' </summary>
    Private Sub btnRestore_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If Me.lvOverView.SelectedItems.Count = 0 Then Return
        Me.RecoveryItem(Me.lvOverView.SelectedItems(0), Me.ImageListField)
    End Sub

    ''' <summary>
    ''' Puts one row back on its default icon and original label: it loads the icon from columns 5
    ''' and 6, clears columns 3 and 4, rebuilds the text from column 9 plus any suffix, and marks
    ''' the row "Waiting". Because column 3 is empty afterwards, WriteWaitingRows will call
    ''' ResetIcon for it.
    ''' </summary>
    Private Sub RecoveryItem(ByVal ifCurrentItem As ListViewItem, ByVal ilCurrentInfo As ImageList)
        ' Column 6 must hold a number for the conversion; CreateSystemInfo fills it from the icon
        ' index argument of every row.
        Dim icIco As Icon = IconExtractor.GetIcon(ifCurrentItem.SubItems(5).Text, Convert.ToInt32(ifCurrentItem.SubItems(6).Text))
        If icIco IsNot Nothing Then ilCurrentInfo.Images.Add(icIco)
        Windows.Forms.Application.DoEvents()
        ' The same two-step image switch as in ChangeIcon; if no icon loaded, the row is left at
        ' -1 with no image.
        ifCurrentItem.ImageIndex = -1
        Windows.Forms.Application.DoEvents()
        If icIco IsNot Nothing Then ifCurrentItem.ImageIndex = ilCurrentInfo.Images.Count - 1
        ifCurrentItem.SubItems(3).Text = ""
        ifCurrentItem.SubItems(4).Text = ""
        ' Paired rows get their suffix back and also rewrite the partner row at index 6 or 5,
        ' mirroring the rename handler.
        If ifCurrentItem.SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disabled", 1602), 1602), 1602) Then
            ifCurrentItem.Text = ifCurrentItem.SubItems(9).Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enabled", 1603), 1603), 1603), 1603), 1603)
            Me.lvOverView.Items(6).Text = ifCurrentItem.SubItems(9).Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disabled", 1605), 1605), 1605), 1605), 1605)
        ElseIf ifCurrentItem.SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enabled", 1604), 1604), 1604) Then
            ifCurrentItem.Text = ifCurrentItem.SubItems(9).Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disabled", 1605), 1605), 1605), 1605), 1605)
            Me.lvOverView.Items(5).Text = ifCurrentItem.SubItems(9).Text & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enabled", 1603), 1603), 1603), 1603), 1603)
        Else
            ' Rows without a pairing property get back exactly the original label.
            ifCurrentItem.Text = ifCurrentItem.SubItems(9).Text
        End If
        ifCurrentItem.SubItems(8).Text = "Waiting"
    End Sub

    ''' <summary>
    ''' Restores every row, so each one is marked "Waiting" and the next Apply writes all of them.
    ''' </summary>
    Private Sub RestoreAll(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim ifCurrentInfo As ListView = Me.CurrentInfo
        For Each SUItem As ListViewItem In ifCurrentInfo.Items
            ' Выключаем
            Me.RecoveryItem(SUItem, Me.ImageListField)
        Next
    End Sub

    ''' <summary>
    ''' Writes the waiting rows first and only then asks about the follow-up, so the writes happen
    ''' whatever the answer. A Yes queues the shell action RebuildIconCache in DeferredOperations
    ''' rather than running it here.
    ''' </summary>
    Private Sub ApplyChanges(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        WriteWaitingRows(Me.lvOverView)
        If MessageBoxHelper.ShowMessageWithCheckbox(Localizator.SG.Tr("Clear function list?", 1606)) = DialogResult.Yes Then
            DeferredOperations.AddToDeferred(DeferredOperations.ShellAction.RebuildIconCache)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch: pending "Waiting" edits are dropped with the old rows. The
    ''' image list is not cleared, so each refresh appends a new set of icons.
    ''' </summary>
    Private Sub UpdateItem(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.lvOverView.Items.Clear()
        ShowSystemInfo()
    End Sub

    ''' <summary>
    ''' Only starts the timer; the loading runs later in the Tick handler.
    ''' </summary>
    Private Sub ShowAdditionalInfo(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Включаем таймер
        timerOverView.Enabled = True
    End Sub

    ''' <summary>
    ''' Disposes the timer on its first tick, so the load runs once, then fills the same list and
    ''' image list with shell extensions under a wait cursor.
    ''' </summary>
    Private Sub TimerOverView_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        timerOverView.Dispose()
        Me.Cursor = Cursors.WaitCursor ' Ставим курсор в режим ожидания
        ShellExtensionRegistry.LoadShellExtensions(Me.lvOverView, Me.ilOverView)
        Me.Cursor = Cursors.Default ' Убираем режим ожидания курсора
    End Sub
#End Region

    ''' <summary>
    ''' The work run under the progress dialog: it adds the rows first, then builds the context menu
    ''' and attaches it to the list. Each call adds a full set of rows again and replaces the menu.
    ''' </summary>
    Private Sub InitializeListViewComponent()
        ' Создаём иконки в второй колонке
        ShowSystemInfo()
        ' Создаём контекстное меню
        tcmOverView = New ContextMenuStrip()
        ' Menu images are scaled to 24 by 24 pixels.
        tcmOverView.ImageScalingSize = New System.Drawing.Size(24, 24)
        ' Each entry uses the Items.Add overload taking text, image and click handler; the
        ' handlers are the Context wrappers above, which reach the same methods as the toolbar.
        tcmOverView.Items.Add(Localizator.SG.Tr("Change icon", 1565), ImageLoader.GetImageFromResources("08"), AddressOf ContextChangeIcon)
        tcmOverView.Items.Add(Localizator.SG.Tr("Rename", 1563), Nothing, AddressOf ContextRename)
        tcmOverView.Items.Add(Localizator.SG.Tr("Restore", 1566), ImageLoader.GetImageFromResources("03"), AddressOf ContextRecoveryItem)
        tcmOverView.Items.Add(Localizator.SG.Tr("Restore all", 1567), Nothing, AddressOf ContextRestoreAll)
        tcmOverView.Items.Add(Localizator.SG.Tr("Apply", 1568), ImageLoader.GetImageFromResources("03"), AddressOf ContextApply)
        ' Добавляем контекстное меню
        lvOverView.ContextMenuStrip = tcmOverView
    End Sub
End Class
