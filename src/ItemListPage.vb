Imports DevExpress.XtraEditors

''' <summary>
''' The base of a page that lists the items of its groups: the items the chosen groups take (GetGroups) fill the page's
''' list (GetListView), whose check boxes turn the items' tweaks on and off. The primary button keeps the checked items
''' as the last results, the secondary button shows them, the action button unchecks every item.
''' </summary>
Public MustInherit Class ItemListPage(Of T)
    Inherits BaseForm2
    Implements IContentPage

    Private _filling As Boolean

    Public Shadows MustOverride ReadOnly Property Title As String

    ''' <summary>The page's header.</summary>
    Protected ReadOnly Property TitleLabel As Label
        Get
            Return TopBanner
        End Get
    End Property

    ''' <summary>The page's actions, shown in its header.</summary>
    Public Property Actions As ActionItem()
        Get
            Return Buttons
        End Get
        Set(value As ActionItem())
            Buttons = value
        End Set
    End Property

    Public Property IsLoading As Boolean Implements IContentPage.IsLoading

    Protected MustOverride Function GetGroups() As List(Of ItemGroup(Of T))
    Protected MustOverride Function GetSettingsKey() As String
    Protected MustOverride Function GetPrimaryButton() As SimpleButton
    Protected MustOverride Function GetSecondaryButton() As SimpleButton
    Protected MustOverride Function GetFilters() As IEnumerable(Of String)
    Protected MustOverride Function AllowsMultiSelect() As Boolean
    Protected MustOverride Function CreateRow(item As T) As ListViewItem
    Protected MustOverride Function GetListView() As ItemListView
    Protected MustOverride Function GetActionButton() As ActionButton
    Protected MustOverride Function GetItemKey(item As T) As String

    Private ReadOnly Property ResultsName As String
        Get
            Return GetSettingsKey() & "LastResults"
        End Get
    End Property

    ''' <summary>Joins the groups, the list and the buttons to the page.</summary>
    Protected Sub FillControls()
        For Each g In GetGroups()
            AddHandler g.ItemsUpdated, AddressOf OnItemsUpdated
        Next
        GetListView().MultiSelect = AllowsMultiSelect()
        AddHandler GetListView().ItemChecked, AddressOf OnItemChecked
        AddHandler GetPrimaryButton().Click, Sub() KeepResults()
        AddHandler GetSecondaryButton().Click, Sub() MessageBox.Show(SettingsStore.GetValue(ResultsName, ""), Caption)
        AddHandler GetActionButton().Click,
            Sub()
                For Each row As ListViewItem In GetListView().CheckedItems.Cast(Of ListViewItem)().ToArray()
                    row.Checked = False
                Next
            End Sub
        Actions = New ActionItem() {New ActionItem("Refresh", "refresh", Sub() LoadContent(), Function() IsLoading)}
    End Sub

    ''' <summary>Has every group take its items again.</summary>
    Public Sub LoadContent() Implements IContentPage.LoadContent
        IsLoading = True
        For Each g In GetGroups()
            g.Load()
        Next
        IsLoading = False
        UpdateState()
    End Sub

    Public Sub ApplyLocalization() Implements IContentPage.ApplyLocalization
    End Sub

    ''' <summary>A group took an item (added to the list) or was emptied (Nothing: the list is filled again).</summary>
    Protected Overridable Sub OnItemsUpdated(sender As Object, item As T)
        If item Is Nothing Then
            _filling = True
            GetListView().Items.Clear()
            For Each g In GetGroups()
                g.Items.ForEach(AddressOf AddRow)
            Next
            _filling = False
            OnRefreshed()
        Else
            AddRow(item)
            UpdateState()
        End If
    End Sub

    Private Sub AddRow(item As T)
        Dim key = GetItemKey(item)
        If GetListView().Items.ContainsKey(key) OrElse Not GetFilters().Any(Function(f) key.Contains(f)) Then Return
        _filling = True
        GetListView().Items.Add(CreateRow(item))
        _filling = False
    End Sub

    Protected Overridable Sub OnRefreshed()
        For Each g In GetGroups()
            g.UpdateRow()
        Next
    End Sub

    ''' <summary>A checked or unchecked item turns its tweak on or off; rows sharing the tweak follow.</summary>
    Private Sub OnItemChecked(sender As Object, e As ItemCheckedEventArgs)
        If _filling Then Return
        DirectCast(e.Item.Tag, Interfaces.IBooleanTweaker).Value = e.Item.Checked
        _filling = True
        For Each row As ListViewItem In GetListView().Items
            row.Checked = DirectCast(row.Tag, Interfaces.IBooleanTweaker).Value
        Next
        _filling = False
        OnRefreshed()
        UpdateState()
    End Sub

    Private Sub KeepResults()
        Dim names = GetListView().CheckedItems.Cast(Of ListViewItem)().Select(Function(r) DirectCast(r.Tag, Interfaces.IBooleanTweaker).DisplayName)
        SettingsStore.SetValue(ResultsName, String.Format("{0:g}: {1}", DateTime.Now, String.Join(", ", names)))
        UpdateState()
    End Sub

    Protected Sub UpdateState()
        GetPrimaryButton().Enabled = GetListView().CheckedItems.Count > 0
        GetActionButton().Enabled = GetPrimaryButton().Enabled
        GetSecondaryButton().Enabled = SettingsStore.GetValue(ResultsName, "") <> ""
    End Sub

    Protected Overridable Sub TrackClose()
        SettingsStore.Save()
    End Sub

    Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
        TrackClose()
        MyBase.OnHandleDestroyed(e)
    End Sub

End Class
