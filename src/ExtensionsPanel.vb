''' <summary>
''' Lists file-type icon associations in a list view and lets the user replace or restore the icon
''' of the selected entry. LoadWithProgress runs ShowAssociation under a progress dialog; that call
''' builds the context menu and has ShellExtensionRegistry fill the list and the shared
''' FileListImageList. Each row has five columns: key name, display name, current icon location,
''' ProgID key and a saved backup location, which is empty while the entry is unmodified.
''' AssocItemItemClick stores a backup on the first change, lets the user pick an icon and writes it
''' to the registry. ResetItemItemClick writes the backup back and removes it. Both handlers
''' recolour the row, re-run the selection handler so the toolbar items match the row, and refresh
''' the shell.
''' </summary>
Public Class ExtensionsPanel
    Implements IContentPage

#Region "Поля класса"

    ''' <summary>
    ''' Set and read only through the IContentPage property below.
    ''' </summary>
    Private _isLoading As Boolean
    ''' <summary>
    ''' Rebuilt on every ShowAssociation call; its two entries forward to the same handlers as the
    ''' toolbar items.
    ''' </summary>
    Private ItemsMenu As ContextMenuStrip

#End Region

#Region "Доступ к полям класса"

    Property IsLoading() As Boolean Implements IContentPage.IsLoading
        Get
            Return _isLoading
        End Get
        Set(ByVal Value As Boolean)
            _isLoading = Value
        End Set
    End Property

#End Region

#Region "Конструктор"

    ''' <summary>
    ''' Customization of the bars is switched off so the user cannot rearrange the fixed toolbar,
    ''' and captions are applied once before the page is shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        BarAndDockingController1.LookAndFeel.SkinName = "Office 2010 Blue"
        BarManager1.AllowQuickCustomization = False
        BarManager1.AllowCustomization = False
        BarManager1.ShowFullMenus = False
        Call ApplyLocalizedCaptions()
    End Sub
#End Region

#Region "Методы"

    ''' <summary>
    ''' Column captions follow the subitem order used throughout: 0 key name, 1 display name, 2
    ''' current icon location, 3 ProgID, 4 backup location.
    ''' </summary>
    Public Sub ApplyLocalizedCaptions() Implements IContentPage.ApplyLocalization
        Me.ActionsBar.BarName = Localizator.SG.Tr(Localizator.SG.Tr("Действия", 1081), 1081)
        Me.ActionsBar.Text = Localizator.SG.Tr(Localizator.SG.Tr("Меню", 1081), 1081)
        Me.AssocItem.Caption = Localizator.SG.Tr("Связать по умолчанию", 1565)
        Me.ResetItem.Caption = Localizator.SG.Tr("Сбросить", 1608)

        Me.bsTitle.BarName = Localizator.SG.Tr(Localizator.SG.Tr("Управление ассоциациями", 1252), 1252)
        Me.bsTitle.Text = Localizator.SG.Tr(Localizator.SG.Tr("Пространство имен", 1252), 1252)

        AssocExtCol.Text = Localizator.SG.Tr("Расширение", 1610)
        Me.ProgIdCol.Text = Localizator.SG.Tr("Обработчик", 1611)
        CommandCol.Text = Localizator.SG.Tr("Текущий иконка", 1612)
        DescCol.Text = Localizator.SG.Tr("Новая иконка", 1613)
        BackupCol.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1614)

    End Sub

    ''' <summary>
    ''' The registry scan in ShowAssociation runs inside ProgressDialog.ShowTitled, so the dialog
    ''' stays up while the list fills.
    ''' </summary>
    Public Sub LoadWithProgress() Implements IContentPage.LoadContent
        ProgressDialog.ShowTitled(Localizator.SG.Tr("Управление ассоциациями", 1564),
                         New MethodInvoker(AddressOf ShowAssociation))
    End Sub

    ''' <summary>
    ''' Menu entries pass plain EventArgs, so TryCast yields Nothing; this works because the click
    ''' handlers never read e.
    ''' </summary>
    Private Sub ContextReset(sender As Object, e As EventArgs)
        Me.ResetItemItemClick(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    Private Sub ContextAssoc(sender As Object, e As EventArgs)
        Me.AssocItemItemClick(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Sets a new icon for the selected row, using column 2 as the current location and column 3 as
    ''' the ProgID registry key.
    ''' </summary>
    Private Sub AssocItemItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AssocItem.ItemClick

        If AssocListView.SelectedItems.Count = 0 Then Exit Sub

        ' An empty backup column means the row has not been changed yet, so the original location
        ' is saved first and Reset has something to restore; if saving fails, the change stops
        ' before any icon value is overwritten.
        If AssocListView.SelectedItems(0).SubItems(4).Text = "" Then
            If Not ShellExtensionRegistry.SaveIconBackup(AssocListView.SelectedItems(0).SubItems(3).Text, AssocListView.SelectedItems(0).SubItems(2).Text) Then
                MessageBoxHelper.ShowInfo(Localizator.SG.Tr("Ошибка изменения расширения", 1609))
                Exit Sub
            Else
                ' Filling the backup column makes later changes skip the backup step and lets the
                ' selection handler enable ResetItem.
                AssocListView.SelectedItems(0).SubItems(4).Text = AssocListView.SelectedItems(0).SubItems(2).Text
            End If
        End If

        Try
            Dim desc As String = AssocListView.SelectedItems(0).SubItems(2).Text
            ' Element 0 is used as the icon file path and element 1 as the icon index.
            Dim path As String = IconExtractor.SplitIconLocation(desc)(0)
            Dim iconIndx As Integer = IconExtractor.SplitIconLocation(desc)(1)
            ' PickIcon writes the chosen file into this buffer, so it is given a capacity of 500
            ' and the path is read back from it after the call.
            Dim Pathtoapp As New System.Text.StringBuilder(path, 500)
            Dim CurrIcon As Integer = IconExtractor.PickIcon(Me.Handle, Pathtoapp, Pathtoapp.Capacity, iconIndx)
            path = Pathtoapp.ToString
            ' A zero result leaves the row's text and image as they were; SetIcon below still
            ' writes whatever column 2 holds.
            If CurrIcon <> 0 Then
                Dim customAssoc As System.Drawing.Icon = IconExtractor.GetIconFromDll(path, iconIndx)
                AssocListView.SelectedItems(0).SubItems(2).Text = path & StringDecoder.DecodeString("", 8) & CStr(iconIndx)
                ' The new icon is appended, so its index is Count - 1; clearing ImageIndex before
                ' setting it makes the row take the new image.
                FileListImageList.Images.Add(customAssoc)
                Application.DoEvents()
                AssocListView.SelectedItems(0).ImageIndex = -1
                Application.DoEvents()
                AssocListView.SelectedItems(0).ImageIndex = FileListImageList.Images.Count - 1
            End If


            ShellExtensionRegistry.SetIcon(AssocListView.SelectedItems(0).SubItems(3).Text, AssocListView.SelectedItems(0).SubItems(2).Text)

            ' Red marks a modified row, matching the colour LoadShellExtensions gives rows whose
            ' location differs from their backup.
            AssocListView.SelectedItems(0).ForeColor = Color.Red
            ' Called directly so ResetItem's enabled state reflects the new backup and location.
            AssocListView_SelectedIndexChanged(Nothing, Nothing)
            ShellRefresher.Refresh()


        Catch ex As Exception
            ErrorLogger.Log(ex)
            MessageBoxHelper.ShowInfo(Localizator.SG.Tr("Ошибка изменения расширения", 1609))
        End Try


    End Sub

    ''' <summary>
    ''' With a row selected, AssocItem is always enabled, while ResetItem is enabled only when a
    ''' backup exists and differs from the current location after expanding environment variables
    ''' and ignoring case; locations differing only in letter case count as equal. With no
    ''' selection, both items keep their previous state.
    ''' </summary>
    Private Sub AssocListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssocListView.SelectedIndexChanged

        Try
            If AssocListView.SelectedItems.Count > 0 Then
                AssocItem.Enabled = True

                Dim path As String = AssocListView.SelectedItems(0).SubItems(2).Text
                Dim assocName As String = AssocListView.SelectedItems(0).SubItems(4).Text
                If assocName <> "" Then

                    If Environment.ExpandEnvironmentVariables(path).ToLower <> Environment.ExpandEnvironmentVariables(assocName).ToLower Then
                        ResetItem.Enabled = True
                    Else
                        ResetItem.Enabled = False
                    End If
                Else
                    ResetItem.Enabled = False
                End If
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try

    End Sub

    Private Sub ResetItemItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ResetItem.ItemClick

        ' The guard matters for the context-menu path, which calls this handler even when the
        ' toolbar item is disabled.
        If ResetItem.Enabled = True Then

            Try
                'восстанавливаем значение в реестре
                ShellExtensionRegistry.SetIcon(AssocListView.SelectedItems(0).SubItems(3).Text, AssocListView.SelectedItems(0).SubItems(4).Text)

                ' Removing the backup value marks the entry as unmodified for the next load.
                ShellExtensionRegistry.DeleteIconBackup(AssocListView.SelectedItems(0).SubItems(3).Text)
                'меняем значение в таблице
                AssocListView.SelectedItems(0).SubItems(2).Text = AssocListView.SelectedItems(0).SubItems(4).Text
                ' Clearing the column makes the next change save a fresh backup of the restored
                ' location.
                AssocListView.SelectedItems(0).SubItems(4).Text = ""

                Dim desc As String = AssocListView.SelectedItems(0).SubItems(2).Text
                Dim path As String = IconExtractor.SplitIconLocation(desc)(0)
                Dim iconIndx As Integer = IconExtractor.SplitIconLocation(desc)(1)

                Dim customAssoc As System.Drawing.Icon = IconExtractor.GetIconFromDll(path, iconIndx)
                FileListImageList.Images.Add(customAssoc)
                Application.DoEvents()
                AssocListView.SelectedItems(0).ImageIndex = -1
                Application.DoEvents()
                AssocListView.SelectedItems(0).ImageIndex = FileListImageList.Images.Count - 1

                ' Black marks the row as back to its original icon.
                AssocListView.SelectedItems(0).ForeColor = Color.Black

                AssocListView_SelectedIndexChanged(Nothing, Nothing)
                ShellRefresher.Refresh()
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try
        End If
    End Sub

    Private Sub ShowAssociation()
        ' tmrResizeTrigger is only switched on here; no handler in this class reacts to it.
        tmrResizeTrigger.Enabled = True
        ItemsMenu = New ContextMenuStrip()
        ItemsMenu.ImageScalingSize = New Size(24, 24)
        ItemsMenu.Items.Add(Localizator.SG.Tr("Связать по умолчанию", 1565), Nothing, New EventHandler(AddressOf ContextAssoc))
        ItemsMenu.Items.Add(Localizator.SG.Tr("Сбросить", 1608), Nothing, New EventHandler(AddressOf ContextReset))
        AssocListView.ContextMenuStrip = ItemsMenu
        ' Row image indexes point into FileListImageList, which both click handlers extend with
        ' new icons.
        ShellExtensionRegistry.LoadShellExtensions(AssocListView, FileListImageList)
    End Sub

#End Region

End Class
