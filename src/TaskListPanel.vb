' Builds an optimizer page from the entries supplied by EntryProvider. Each entry gets one
' ResultPanel, whose controls are embedded in a row of _lvfilter. Each panel that has a Group is
' then wrapped in an ItemGroup, which goes into column 4 and is handed to the base page through
' GetGroups. The constructor's order matters: FillListview creates the panels, the loop builds
' _controls, and only then is MyBase.FillControls called and the actions list extended.
' OnItemsUpdated writes the total usage of a group's items into its panel's footer, and column
' clicks on lvupdown sort it with a text or numeric comparer.
Imports System.ComponentModel
Imports Localizator

Partial Public Class TaskListPanel
    Inherits ItemListPage(Of ProcessEntry)

    ''' <summary>
    ''' Starts at -1, set in the constructor, so the first click on any column never matches it and
    ''' never flips the direction.
    ''' </summary>
    Private lastColumnClicked As Integer
    Private lastDirection As Boolean
    ''' <summary>
    ''' Index i of this array matches tweakers(i) and row i of _lvfilter, as set up in FillListview.
    ''' </summary>
    Private _tweaks As ProcessEntry()
    Private tweakers As ResultPanel()
    ''' <summary>
    ''' Holds only the panels that have a Group. GetGroups returns this same list.
    ''' </summary>
    Private _controls As List(Of ItemGroup(Of ProcessEntry))

    Public Overrides ReadOnly Property Title() As String
        Get
            Return "feat_optimizator"
        End Get
    End Property

    Public Sub New()

        lastColumnClicked = -1
        InitializeComponent()

        btnUndoChanges.LookAndFeel.SkinName = ""
        buttonResults.LookAndFeel.SkinName = ""
        buttonExtremeMode.LookAndFeel.SkinName = ""
        btnApplySelection.LookAndFeel.SkinName = ""
        AddHandler buttonExtremeMode.Click, AddressOf buttonExtremeMode_Click

        CustomizeControl()

        ' Add any initialization after the InitializeComponent() call.

        _tweaks = EntryProvider.GetEntries()

        ' Must run before the loop below, because it is what creates the tweakers array.
        FillListview()

        _lvfilter.BackColor = SystemColors.ControlLightLight

        _controls = New List(Of ItemGroup(Of ProcessEntry))
        ' Counts only panels that have a Group, so the embedded row can differ from the panel's
        ' index. For example, if panel 0 has no Group, panel 1's control goes into row 0.
        Dim i As Integer = 0
        Dim control As ItemGroup(Of ProcessEntry)

        For Each par As ResultPanel In tweakers
            If par.Group IsNot Nothing Then
                control = New ItemGroup(Of ProcessEntry)(par._tweakBox, par._cancelButton, par._detailLabel, New ItemSource(par.Group.FindTweaks()), par._okButton, AppFlags.GetTheme())
                ' Keeps the panel so OnItemsUpdated can reach its footer label from the sender.
                control.Tag = par
                _controls.Add(control)
                _lvfilter.SetEmbeddedControl(control.RowControl, 4, i)
                i += 1
            End If
        Next
        ' Called only after _controls is complete, since the base page gets the groups from
        ' GetGroups.
        MyBase.FillControls()

        ApplyTranslation()

        ' Runs last, copying MyBase.Actions and appending to it, so the base actions must already
        ' exist.
        FillOptimizatorSpecific()
    End Sub

    Private Sub FillOptimizatorSpecific()
        Dim lst As New List(Of ActionItem)
        lst.AddRange(MyBase.Actions)

        ' The Func passed here is IsNeverPressed, which always returns False.
        Dim extremeMode = New ActionItem("Extreme Mode", "extreme", Sub() ExtremeModeClick(), New Func(Of Boolean)(AddressOf IsNeverPressed))
        extremeMode.Image = ImageLoader.GetImageFromResources("img_extreme")

        lst.Add(extremeMode)
        lst.Add(Nothing)

        MyBase.Actions = lst.ToArray()
    End Sub

    Private Sub ApplyTranslation()
        ' Each text comes from SG.Tr, given a key and a number.
        TitleLabel.Text = Localizator.SG.Tr("feat_optimizator", 1092)
        buttonResults.Text = Localizator.SG.Tr("lastresults", 1297)
        buttonExtremeMode.Text = Localizator.SG.Tr("selecteditems", 1298)
        btnApplySelection.Text = Localizator.SG.Tr("copytoresults", 1299)
        Column24.Text = Localizator.SG.Tr("feat_optimizator", 1251)
        colItemTime.Text = Localizator.SG.Tr("simple", 1300)
        Column9.Text = Localizator.SG.Tr("apply", 1301)
        Column2.Text = Localizator.SG.Tr("undo_changes", 1302)
        lblTweaksFilter.Text = Localizator.SG.Tr("filters", 1236)
        Column3.Text = Localizator.SG.Tr("state", 1291)
        colGroupCategory.Text = Localizator.SG.Tr("actual", 1129)
        Column5.Text = Localizator.SG.Tr("gain", 1303)
        colGroupCount.Text = Localizator.SG.Tr("tweak", 1304)
        colGroupShare.Text = Localizator.SG.Tr("risk", 1305)
        Column7.Text = Localizator.SG.Tr("result_automation", 1306)
        Column8.Text = Localizator.SG.Tr("group", 1307)
        Column1.Text = Localizator.SG.Tr("resources", 1308)
        btnUndoChanges.Text = Localizator.SG.Tr("gothereayly", 1309)

        Me.Caption = Localizator.SG.Tr("feat_optimizator", 1092)
    End Sub

    ''' <summary>
    ''' Only these two buttons turn off the default look and feel and take AppFlags.ForeColor.
    ''' </summary>
    Private Sub CustomizeControl()
        btnApplySelection.Appearance.Options.UseForeColor = True
        btnApplySelection.LookAndFeel.UseDefaultLookAndFeel = False
        btnApplySelection.Appearance.ForeColor = AppFlags.ForeColor

        buttonResults.Appearance.Options.UseForeColor = True
        buttonResults.LookAndFeel.UseDefaultLookAndFeel = False
        buttonResults.Appearance.ForeColor = AppFlags.ForeColor

    End Sub

    Private Shared Sub buttonExtremeMode_Click(ByVal sender As Object, ByVal e As EventArgs)
        ExtremeModeClick()
    End Sub

    ''' <summary>
    ''' The dialog is modal, and the Using block disposes it once it closes.
    ''' </summary>
    Private Shared Sub ExtremeModeClick()
        Using analyser As Form = New TweakOptionsForm()
            analyser.ShowDialog()
        End Using
    End Sub


    ''' <summary>
    ''' Clears and rebuilds the rows, one per entry. Column 1 holds the group, and column 2 holds
    ''' the name plus two spaces. Columns 0, 3, 5, 6 and 7 get the panel's controls, and column 4 is
    ''' left for the ItemGroup controls that the constructor adds.
    ''' </summary>
    Private Sub FillListview()
        _lvfilter.BackColor = AppFlags.BackColor
        _lvfilter.ForeColor = AppFlags.ForeColor

        _lvfilter.Items.Clear()

        ' The upper bound is Length - 1, so no entries gives empty arrays and neither loop runs.
        Dim li As ListViewItem() = New ListViewItem(_tweaks.Length - 1) {}
        tweakers = New ResultPanel(_tweaks.Length - 1) {}
        For i = 0 To _tweaks.Length - 1
            tweakers(i) = New ResultPanel(_tweaks(i))
            li(i) = New ListViewItem(New String() {"", _tweaks(i).Group, _tweaks(i).Name & "  ", "", "", "", "", ""})
        Next
        _lvfilter.Items.AddRange(li)

        ' Embedding is done in a second pass, after AddRange has put every row into the list.
        For j = 0 To _tweaks.Length - 1
            _lvfilter.SetEmbeddedControl(tweakers(j)._tweakBox, 0, j)
            _lvfilter.SetEmbeddedControl(tweakers(j)._detailLabel, 3, j)
            _lvfilter.SetEmbeddedControl(tweakers(j)._footerLabel, 5, j)
            _lvfilter.SetEmbeddedControl(tweakers(j)._cancelButton, 6, j)
            _lvfilter.SetEmbeddedControl(tweakers(j)._okButton, 7, j)
        Next
    End Sub


    Protected Overrides Function GetGroups() As List(Of ItemGroup(Of ProcessEntry))
        Return _controls
    End Function

    Protected Overrides Function GetSettingsKey() As String
        Return ""
    End Function

    Protected Overrides Function GetPrimaryButton() As DevExpress.XtraEditors.SimpleButton
        Return btnApplySelection
    End Function

    Protected Overrides Function GetSecondaryButton() As DevExpress.XtraEditors.SimpleButton
        Return buttonResults
    End Function

    Protected Overrides Function GetFilters() As IEnumerable(Of String)
        Return New String() {""}
    End Function

    Protected Overrides Sub TrackClose()
        UsageTracker.Track("")
        MyBase.TrackClose()
    End Sub

    Protected Overrides Function AllowsMultiSelect() As Boolean
        Return True
    End Function


    ''' <summary>
    ''' A call from another thread is re-sent to the UI thread through Invoke, which calls this
    ''' method again. The Return then stops the first call from doing the work as well.
    ''' </summary>
    Protected Overrides Sub OnItemsUpdated(sender As Object, item As ProcessEntry)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() OnItemsUpdated(sender, item)))
            Return
        End If

        SyncLock lvupdown
            Dim control As ItemGroup(Of ProcessEntry) = DirectCast(sender, ItemGroup(Of ProcessEntry))
            Dim xc As ResultPanel = DirectCast(control.Tag, ResultPanel)
            ' Adds up Usage over the group's items. Dividing by 1000 gives the shown value, so
            ' 1200 and 300 sum to 1500 and display as "1.5sec".
            Dim sum As Int64 = Enumerable.Sum(control.Items, New Func(Of ProcessEntry, Long)(AddressOf SelectUsage))
            xc._footerLabel.Text = String.Format("{0:0.0}sec", sum / 1000.0)
        End SyncLock
        MyBase.OnItemsUpdated(sender, item)
    End Sub

    Private Shared Function IsNeverPressed() As Boolean
        Return False
    End Function

    Private Shared Function SelectUsage(z As ProcessEntry) As Long
        Return z.Usage
    End Function

    ''' <summary>
    ''' Builds the columns blank, name, time, state and key. Checked comes from Value, and Name
    ''' comes from the Key returned by GetItemKey. The time text is what the numeric comparer parses
    ''' for column 2. For example, a Usage of 2340 shows as "2.3sec".
    ''' </summary>
    Protected Overrides Function CreateRow(z As ProcessEntry) As ListViewItem
        Dim time = String.Format("{0:0.0}sec", z.Usage / 1000.0)

        Dim elem As New ListViewItem(New String() {"", z.Name, time, z.State, z.Key}) With {
            .ToolTipText = z.Description,
            .Tag = z,
            .Checked = z.Value,
            .Name = GetItemKey(z)
        }
        Return elem
    End Function

    ''' <summary>
    ''' The base refresh runs first, then UpdateState.
    ''' </summary>
    Protected Overrides Sub OnRefreshed()
        MyBase.OnRefreshed()
        UpdateState()
    End Sub

    Private Sub lvupdown_Resize(sender As Object, e As EventArgs)
        ' Column2 takes the width that is left after the other four columns, less 30.
        Column2.Width = lvupdown.Width - colItemTime.Width - Column9.Width - Column24.Width - columnHeader1.Width - 30
    End Sub

    Private Sub _lvfilter_Resize(sender As Object, e As EventArgs)
        ' The margin grows from 15 to 30 once lvupdown, not _lvfilter, holds more than seven
        ' items.
        Dim counter = 15
        If lvupdown.Items.Count > 7 Then
            counter = 30
        End If
        colGroupCount.Width = _lvfilter.Width - Column3.Width - colGroupCategory.Width - Column5.Width - colGroupShare.Width - Column7.Width - Column8.Width - Column1.Width - counter
    End Sub


    Protected Overrides Function GetListView() As ItemListView
        Return lvupdown
    End Function

    Protected Overrides Function GetActionButton() As ActionButton
        Return btnUndoChanges
    End Function

    ''' <summary>
    ''' Returns item unique key
    ''' </summary>
    ''' <param name="z">Item</param>
    ''' <returns>String, key of item</returns>
    Protected Overrides Function GetItemKey(z As ProcessEntry) As String
        Return z.Key
    End Function

    ''' <summary>
    ''' Clicking the same column again flips the direction. A new column keeps the current
    ''' direction. Column 2 holds the time text and is sorted numerically, and every other column is
    ''' sorted by text.
    ''' </summary>
    Private Sub lvupdown_ColumnClick(sender As Object, e As ColumnClickEventArgs)
        If lastColumnClicked = e.Column Then
            lastDirection = Not lastDirection
        End If
        lastColumnClicked = e.Column
        If e.Column = 2 Then
            lvupdown.ListViewItemSorter = New NumericColumnComparer(e.Column, lastDirection)
        Else
            lvupdown.ListViewItemSorter = New TextColumnComparer(e.Column, lastDirection)
        End If
        ' Sort the items
        lvupdown.Sort()
    End Sub

    Private Class TextColumnComparer
        Implements IComparer
        Private _columnNumber As Integer
        Private _direction As Boolean

        Public Sub New(ByVal column As Integer, ByVal direction As Boolean)
            _columnNumber = column
            _direction = direction
        End Sub

        ''' <summary>
        ''' When direction is True this is a plain ordinal comparison of the column's text. False
        ''' reverses it.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim multiplyer As Integer = If(_direction, 1, -1)
            Return multiplyer * [String].CompareOrdinal(DirectCast(x, ListViewItem).SubItems(_columnNumber).Text, DirectCast(y, ListViewItem).SubItems(_columnNumber).Text)
        End Function
    End Class

    Private Class NumericColumnComparer
        Implements IComparer
        Private _columnNumber As Integer
        Private _direction As Boolean

        Public Sub New(ByVal column As Integer, ByVal direction As Boolean)
            _columnNumber = column
            _direction = direction
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim multiplyer As Integer = If(_direction, 1, -1)
            Try
                ' Removes the "sec" suffix that CreateRow adds and parses the rest as a number.
                Dim cardinality1 As Double = Double.Parse(DirectCast(x, ListViewItem).SubItems(_columnNumber).Text.Replace("sec", ""))
                Dim cardinality2 As Double = Double.Parse(DirectCast(y, ListViewItem).SubItems(_columnNumber).Text.Replace("sec", ""))
                ' A larger value returns -1. With direction True, "2.3sec" is therefore placed
                ' before "0.5sec".
                Dim ret As Integer = If(cardinality1 > cardinality2, -1, If(cardinality1 < cardinality2, 1, 0))
                Return multiplyer * ret
            Catch
                ' Reached when either text fails to parse, and falls back to an ordinal text
                ' comparison with the same direction factor.
                Return multiplyer * [String].Compare(DirectCast(x, ListViewItem).SubItems(_columnNumber).Text, DirectCast(y, ListViewItem).SubItems(_columnNumber).Text, StringComparison.Ordinal)
            End Try
        End Function
    End Class

End Class
