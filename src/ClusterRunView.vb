' The form lists the drives with check boxes, runs the checked ones through a RunSettings engine
' as a full run or an analysis, and shows progress in the list's embedded controls, labels and a
' GL control. The constructor loads the drives, builds the rows, creates the engine, subscribes to
' its events and builds the action items, in that order. While DefragInProgress is true, a 50 ms
' timer polls the engine. Engine events are marshalled onto the UI thread with Invoke.
' PartitionBegin sets _drivePos, which picks the row the progress setters write to, and TaskEnd
' restores the idle state and can show a results dialog.
Imports DevExpress.XtraEditors
Imports Interfaces

Partial Public Class ClusterRunView
    Inherits BaseForm2
    Implements IRunable

    ''' <summary>
    ''' Raised at the end of StartDefragmentation, after the engine and the timer have been started.
    ''' </summary>
    Public Event DefragmentationStarted As EventHandler

    ''' <summary>
    ''' Raised from the TaskEnd handler on the UI thread, after the controls are enabled again and
    ''' before the table is reset.
    ''' </summary>
    Public Event DefragmentationCompleted As EventHandler

    Sub New()
        Me.InitializeComponent()
        Me._analyzeBtn.LookAndFeel.SkinName = "Office 2010 Silver"
        Me.btnPause.LookAndFeel.SkinName = "Office 2010 Silver"
        Me.simpleButton1.LookAndFeel.SkinName = "Office 2010 Black"

        ' Each tick updates the elapsed-time label and calls UpdateGraph, and the tick handler
        ' returns at once when no run is in progress.
        _barTimer = New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler _barTimer.Tick, AddressOf OnBarTimerTick
        Me.listWithDrives.BackColor = SystemColors.ControlLightLight
        Me.listWithDrives.ForeColor = AppFlags.TextColor

        ' _partitions must be filled before PopulateList, which sizes _drives from it and builds
        ' one row per entry.
        Me._partitions = EntryProvider.GetDrives()
        PopulateList()
        ' btnPause shares DefragmentClick, so the same button both starts a full run and stops a
        ' running one.
        AddHandler Me.btnPause.Click, AddressOf DefragmentClick

        Dim defragmentator = New RunSettings
        defragmentator.ShowDebugMessages = True
        defragmentator.ShowDebugLevel = 2
        Me._defragmentator = defragmentator
        ' The handlers are attached once, before any Start call, so every run reports through the
        ' same methods.
        Me.InitDefragmentatorHandlers()
        'construct buttons
        SetupButtons()

        ' This must follow SetupButtons, because it dereferences _defragmentAction and
        ' _analysisAction.
        ReinitializeDeviceTable()

        ' The width-to-height ratio is taken from the designer size and kept for
        ' ReaspectGlControl; a 400 by 200 control gives 2.0.
        _aspectGlControl = CSng(Me._glControl.Width) / CSng(Me._glControl.Height)

        Me.ApplyLocalization()

    End Sub

#Region " Translate "

    ''' <summary>
    ''' Each text comes from Localizator.SG.Tr with a decoded key and a numeric id; several of these
    ''' labels are overwritten again by ReinitializeDeviceTable and during a run.
    ''' </summary>
    Private Sub ApplyLocalization()

        Me.CaptionLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1288)
        Me._treeInfoLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1278)
        Me._timeInfoLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1289)
        Me._fixedLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1277)
        Me.lblAcName.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1290)
        Me.btnPause.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1262)

        Me._driveColumn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1291)
        Me._progressColumn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1292)
        Me._actionColumn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1129)
        Me._rateColumn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1293)
        Me._remainingTimeColumn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 8), 1294)
        Me._lastProgressColumn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 8), 1295)
        Me._errorStatusColumn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1296)

        Me.simpleButton1.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1275)
        Me._analyzeBtn.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1260)

        Title = Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1288)
    End Sub

#End Region

#Region " Defragmentator "

    Private _barTimer As System.Windows.Forms.Timer

    Private _aspectGlControl As Single

    Private _defragmentAction As ActionItem

    Private _analysisAction As ActionItem

    Private _defragmentator As RunSettings

    ''' <summary>
    ''' Base time for the elapsed-time label and for the clusters-per-second figure.
    ''' </summary>
    Private startedAt As DateTime

    ''' <summary>
    ''' True from a successful StartDefragmentation until StopRun or TaskEnd; it gates the timer
    ''' tick, decides whether a click starts or stops, and is read by the action predicates.
    ''' </summary>
    Private DefragInProgress As Boolean

    ''' <summary>
    ''' Indexed in step with _partitions and with the list rows, so index i in all three means the
    ''' same drive.
    ''' </summary>
    Private _drives As CheckEditor()

    Private _partitions As EntryProvider()

    ''' <summary>
    ''' Index of listViewItem that displays info about current drive
    ''' </summary>
    Private _drivePos As Integer

    Public ReadOnly Property Version As String Implements IRunable.Version
        Get
            Return StringDecoder.DecodeString("", 6)
        End Get
    End Property

#Region " Methods "

    Private Sub SetupButtons()
        ' The fourth argument is a function that reads DefragInProgress and the item's own
        ' IsActive each time it is called, so it reflects the live state rather than the state at
        ' construction.
        _defragmentAction = New ActionItem("", StringDecoder.DecodeString("", 4), Sub() DefragmentClick(Me, EventArgs.Empty), Function() DefragInProgress AndAlso Me._defragmentAction.IsActive) With {.IconImage = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 1))}
        _analysisAction = New ActionItem("", StringDecoder.DecodeString("", 1), Sub() AnalysisClick(Me, EventArgs.Empty), Function() DefragInProgress AndAlso _analysisAction.IsActive) With {.IconImage = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 3))}

        ' The third slot of the array is left as Nothing.
        Me.Buttons = New ActionItem() {Me._defragmentAction, _analysisAction, Nothing}

    End Sub

    ''' <summary>
    ''' Fills the list with the drives: a check box, the name, how full it is and its size, and the progress bars
    ''' and speed label that a run updates
    ''' </summary>
    Private Sub PopulateList()
        ' VB array bounds are inclusive, so Length - 1 gives one editor per partition; three
        ' drives give indices 0 to 2.
        Me._drives = New CheckEditor(Me._partitions.Length - 1) {}
        For i = 0 To Me._partitions.Length - 1
            Dim drive = Me._partitions(i)
            ' The drive name is the item key that PartitionBegin looks up with IndexOfKey; with
            ' duplicate names the first matching row is used.
            Dim item = Me.listWithDrives.Items.Add(drive.GetName(), "", -1)
            item.SubItems.Add(drive.GetName())
            ' Used space over total size as a whole percentage; 250e9 used of 500e9 shows "50%".
            item.SubItems.Add(String.Format("{0:0}%", drive.GetUsedSpace() / drive.GetTotalSize() * 100.0))
            ' Decimal gigabytes; 500,000,000,000 bytes shows "500.0 GB".
            item.SubItems.Add(String.Format("{0:0.0} GB", drive.GetTotalSize() / 1000000000.0))
            Me._drives(i) = New CheckEditor With {.Checked = True}
            ' Column layout that the setters rely on: 0 check box, 5 total progress bar, 6 speed
            ' label, 7 current progress bar.
            Me.listWithDrives.SetEmbeddedControl(Me._drives(i), 0, i)
            Me.listWithDrives.SetEmbeddedControl(New ProgressBarControl(), 5, i)
            Me.listWithDrives.SetEmbeddedControl(New Label(), 6, i)
            Me.listWithDrives.SetEmbeddedControl(New ProgressBarControl(), 7, i)
        Next
    End Sub

    ''' <summary>
    ''' Shows the engine's progress on the current drive's row: its task, the whole run and the speed
    ''' </summary>
    Private Sub UpdateGraph()
        ' The guard avoids an integer division by zero before the engine knows its cluster count.
        If Me._defragmentator.ClustersCount > 0 Then
            ' Integer division after multiplying; cluster 250 of 1000 gives 25.
            Me.CurrentProgress = CInt(Me._defragmentator.CurrentCluster * 100 \ Me._defragmentator.ClustersCount)
        End If
        Me.TotalProgressBar = Me._defragmentator.TotalProgress
        Dim seconds = (DateTime.Now - Me.startedAt).TotalSeconds
        ' Average speed since the start; 6000 processed clusters after 30 seconds shows "200
        ' cl/s".
        If seconds > 0 Then Me.Speed = String.Format("{0:0} cl/s", Me._defragmentator.ProcessedClusters / seconds)
    End Sub

    ''' <summary>
    ''' Sets whether controls are enabled
    ''' </summary>
    Private WriteOnly Property ControlsEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' Only the embedded check boxes are switched, so the drive selection cannot change
            ' during a run.
            For Each t In Me._drives
                t.Enabled = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Sets current position of progress bar
    ''' </summary>
    Private WriteOnly Property CurrentProgress() As Integer
        Set(ByVal value As Integer)
            ' IndexOfKey gives -1 for a name not in the list, and then nothing is written.
            If Me._drivePos >= 0 Then


                Dim item = DirectCast(Me.listWithDrives.GetEmbeddedControl(7, Me._drivePos), ProgressBarControl)
                ' Values outside 0 to 100 are ignored rather than clamped, and the bar keeps its
                ' last position.
                If item IsNot Nothing AndAlso 0 <= value AndAlso value <= 100 Then
                    item.Position = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets value of progress bar responsible for showing overall progress of defragmentation
    ''' </summary>
    Private WriteOnly Property TotalProgressBar() As Integer
        Set(ByVal value As Integer)
            If Me._drivePos >= 0 Then


                ' Column 5 holds the bar for the engine's total progress.
                Dim item = DirectCast(Me.listWithDrives.GetEmbeddedControl(5, Me._drivePos), ProgressBarControl)
                If item IsNot Nothing AndAlso 0 <= value AndAlso value <= 100 Then
                    item.Position = value
                End If
            End If
        End Set
    End Property

    Private WriteOnly Property Speed() As String
        Set(ByVal value As String)
            If Me._drivePos >= 0 Then
                ' Column 6 holds the speed label of the current row.
                Dim item = DirectCast(Me.listWithDrives.GetEmbeddedControl(6, Me._drivePos), Label)
                If item IsNot Nothing Then
                    item.Text = value
                End If
            End If
        End Set
    End Property

#Region " Start Defragmentation Methods "

    Public Sub StartRun() Implements IRunable.StartRun
        ' Unlike the click handlers, this only starts a full run and never stops one.
        If Not DefragInProgress Then
            StartDefragmentation(StatusKind.Done)
        End If
    End Sub

    Private Sub DefragmentClick(
        ByVal sender As Object,
        ByVal e As EventArgs)
        ' A click while any run is active stops it, whether that run is a full run or an analysis.
        If Not DefragInProgress Then
            StartDefragmentation(StatusKind.Done)
        Else
            StopRun()
        End If
    End Sub

    Private Sub AnalysisClick(ByVal sender As Object, ByVal e As EventArgs)

        If Not DefragInProgress Then
            ' Idle as the kind makes StartDefragmentation queue a single entry per drive and
            ' switch the UI into analysis mode.
            StartDefragmentation(StatusKind.Idle)
        Else
            StopRun()
        End If
    End Sub

    Private Sub OnBarTimerTick(ByVal sender As Object, ByVal e As EventArgs)
        If Not DefragInProgress Then Exit Sub

        Dim elapsed As TimeSpan = DateTime.Now - Me.startedAt


        Dim minutes, seconds As Integer
        ' Fix truncates toward zero, so 125 elapsed seconds give 2 minutes.
        minutes = CInt(Fix(elapsed.TotalMinutes))
        ' The seconds component of the span; 125 seconds give 5, so the label reads 2 and 5.
        seconds = (DateTime.Now - Me.startedAt).Seconds Mod 60

        Me._timeInfoLabel.Text = String.Format(Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1271), minutes, seconds)

        UpdateGraph()
    End Sub

    Private Sub StartDefragmentation(kind As StatusKind)
        Me._glControl.StartRefresh()

        Dim info = New List(Of RunResult)

        If Me._drives Is Nothing Then Exit Sub

        ' Each checked drive adds one entry of the requested kind, and a non-Idle kind adds a
        ' second Idle entry for the same drive; two checked drives in a full run give four
        ' entries, and in an analysis two.
        For i = 0 To _drives.Length - 1
            If Me._drives(i) IsNot Nothing Then
                If Me._drives(i).Checked = True AndAlso
                   Me._partitions IsNot Nothing AndAlso
                    Me._partitions(i) IsNot Nothing Then
                    info.Add(New RunResult(Me._partitions(i).GetName(), kind, Me._partitions(i).GetUsedSpace() / Me._partitions(i).GetTotalSize() * 100.0))
                    If kind <> StatusKind.Idle Then
                        info.Add(New RunResult(Me._partitions(i).GetName(), StatusKind.Idle, Me._partitions(i).GetUsedSpace() / Me._partitions(i).GetTotalSize() * 100.0))
                    End If
                End If
            End If
        Next

        ' With nothing checked, the method returns before any flag, timer or button changes.
        If info.Count <= 0 Then Exit Sub

        SettingsStore.SetValue(Of DateTime)(StringDecoder.DecodeString("", 6), DateTime.Now)
        UsageStatistics.Track(StringDecoder.DecodeString("", 8))

        ' startedAt is set before the flag and the timer so the first tick already has a valid
        ' base time.
        Me.startedAt = DateTime.Now

        DefragInProgress = True

        Me.btnPause.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1272)
        Me.simpleButton1.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1273)

        ' The engine gets the queued entries and reports back through the handlers attached in the
        ' constructor.
        Me._defragmentator.Start(info.ToArray())

        _barTimer.Start()

        ControlsEnabled = False

        ' In an analysis the defragment button and action are switched off; in a full run the
        ' other button and the analysis action are, so only the running mode's controls stay live.
        If kind = StatusKind.Idle Then
            Me.btnPause.Enabled = False

            _analysisAction.IconImage = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 5))
            Me._defragmentAction.IsActive = False

        Else
            Me.simpleButton1.Enabled = False

            Me._defragmentAction.IconImage = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 2))
            _analysisAction.IsActive = False

        End If

        ' Both items are refreshed so their new icon and IsActive state show.
        Me._defragmentAction.Refresh()
        Me._analysisAction.Refresh()

        RaiseEvent DefragmentationStarted(Me, EventArgs.Empty)
    End Sub

#End Region

    ''' <summary>
    ''' Clears the flag and disables both buttons; they are enabled again only in the TaskEnd
    ''' handler, and until then the timer keeps ticking but its handler returns at once.
    ''' </summary>
    Private Sub StopRun()
        Me.lblPrevAct.Text = StringDecoder.DecodeString("", 5)
        Me.btnPause.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1274)
        Me.simpleButton1.Text = Me.btnPause.Text
        Me.simpleButton1.Enabled = False
        Me.btnPause.Enabled = False
        DefragInProgress = False
        Me._defragmentator.Stop(False)
    End Sub

#Region " Subscribing on defregmentator events "

    Private Sub InitDefragmentatorHandlers()
        AddHandler Me._defragmentator.AnalyzeBegin, AddressOf Defragmentations_AnalyzeBegin
        AddHandler Me._defragmentator.AnalyzeEnd, AddressOf Defragmentations_AnalyzeEnd
        AddHandler Me._defragmentator.ReportCreated, AddressOf Defragmentations_ReportCreated
        AddHandler Me._defragmentator.ClusterEnd, AddressOf Defragmentations_ClusterEnd
        AddHandler Me._defragmentator.ClusterBegin, AddressOf Defragmentations_ClusterBegin
        AddHandler Me._defragmentator.TaskEnd, AddressOf Defragmentations_TaskEnd
        AddHandler Me._defragmentator.Progress, AddressOf Defragmentations_Progress
        AddHandler Me._defragmentator.PartitionBegin, AddressOf Defragmentations_PartitionBegin
        AddHandler Me._defragmentator.PartitionEnd, AddressOf Defragmentations_PartitionEnd
    End Sub

    Private Sub Defragmentations_PartitionBegin(
       ByVal sender As Object,
       ByVal e As ItemEventArgs)

        ' When raised off the UI thread, the handler calls itself again through Invoke, which
        ' waits, so the engine's thread blocks until the UI has handled the event.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(
                Sub() _
                    Defragmentations_PartitionBegin(sender, e)
            ))
            Exit Sub
        End If
        ' Every later progress write goes to the row whose key matches this partition's name.
        Me._drivePos = Me.listWithDrives.Items.IndexOfKey(e.Task.Item)
    End Sub

    Private Sub Defragmentations_PartitionEnd(
        ByVal sender As Object,
        ByVal e As ItemEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(
                Sub() _
                    Defragmentations_PartitionEnd(sender, e)
            ))
            Exit Sub
        End If
        ' Fills the current bar of the row that PartitionBegin selected.
        Me.CurrentProgress = 100
        Me.lblPrevAct.Text = e.Task.Item & " " & GetTaskName(e.Task.Task)
    End Sub

    Private Sub Defragmentations_Progress(
        ByVal sender As Object,
        ByVal e As ProgressEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(
                Sub() _
                    Defragmentations_Progress(sender, e)
            ))
            Exit Sub
        End If
        ' Each sample goes to the GL control together with the engine's current cluster count.
        Me._glControl.ApplySample(e, Me._defragmentator.ClustersCount)
    End Sub

    Private Sub Defragmentations_TaskEnd(
        ByVal sender As Object,
        ByVal e As EventArgs)

        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(
                Sub() Defragmentations_TaskEnd(sender, e)
            ))
            Exit Sub
        End If

        ' Order matters: the flag and timer stop first, so no tick runs against a finished engine,
        ' and then the controls come back before listeners are told.
        DefragInProgress = False

        _barTimer.Stop()
        Me._glControl.StopRefresh()
        ControlsEnabled = True
        Me.btnPause.Enabled = True
        Me.simpleButton1.Enabled = True

        RaiseEvent DefragmentationCompleted(Me, EventArgs.Empty)

        ' Restores the idle texts and icons, including after an analysis.
        ReinitializeDeviceTable()

        ' The dialog appears only when the report box is checked, the engine's IsAnalyze is false
        ' and at least one finished task has a Task other than Idle; when this runs through
        ' Invoke, the engine's thread waits until the dialog closes.
        If Me._showRepBtn.Checked AndAlso Not Me._defragmentator.IsAnalyze Then

            If Me._defragmentator.FinishedTasks.Any(Function(r) Not (r.Task = StatusKind.Idle)) Then
                Using dialog As New ResultsDialog(Me._defragmentator.FinishedTasks)
                    dialog.ShowDialog()
                End Using
            End If
        End If
    End Sub

#Region " Creating report "

    ''' <summary>
    ''' Puts the idle button texts and labels back, zeroes the current bar of row _drivePos, clears
    ''' the GL cells and reactivates both actions with their idle icons.
    ''' </summary>
    Private Sub ReinitializeDeviceTable()
        Me.btnPause.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1262)
        Me.simpleButton1.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1275)
        Me.btnPause.Enabled = True
        Me.simpleButton1.Enabled = True
        ' Only the current bar at column 7 is reset; the total bar and speed label of each row
        ' keep their last values.
        Me.CurrentProgress = 0
        Me._timeInfoLabel.Text = String.Format(Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1276))
        Me._fixedLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1277)
        Me._treeInfoLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1278)
        Me._glControl.ResetCells()
        Me._defragmentAction.IsActive = True
        Me._defragmentAction.IconImage = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 0))
        Me._defragmentAction.Refresh()
        Me._analysisAction.IsActive = True
        Me._analysisAction.IconImage = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 1))
        Me._analysisAction.Refresh()
    End Sub

    Private Shared Sub Defragmentations_ClusterBegin(
     ByVal sender As Object,
     ByVal e As ResultEventArgs)

    End Sub

    Private Sub Defragmentations_ClusterEnd(ByVal sender As Object, ByVal e As StatusEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(
                Sub() Defragmentations_ClusterEnd(
                    sender, e)
            ))
            Exit Sub
        End If
        ' Shows the cluster index and the cluster count from the event in the tree label.
        Me._treeInfoLabel.Text = String.Format(
             Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1280),
             e.Cluster,
             e.ClustersCount)
    End Sub

    Private Shared Sub Defragmentations_ReportCreated(
        ByVal sender As Object,
        ByVal e As BatchEventArgs)
    End Sub

    Private Shared Sub Defragmentations_AnalyzeEnd(
        ByVal sender As Object,
        ByVal e As SummaryEventArgs)
    End Sub

    Private Shared Sub Defragmentations_AnalyzeBegin(
        ByVal sender As Object,
        ByVal e As ClusterEventArgs)
    End Sub

    ''' <summary>
    ''' Cases 2 and 8 share the same text id, case 7 returns a decoded string without translation,
    ''' and any other value, including 0 or a negative, falls to the default text.
    ''' </summary>
    Private Shared Function GetTaskName(i As Integer) As String
        Select Case i
            Case 1
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1281)

            Case 2
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 8), 1282)

            Case 3
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1283)

            Case 4
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1284)

            Case 5
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1285)

            Case 6
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1286)

            Case 7
                Return StringDecoder.DecodeString("", 2)

            Case 8
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1282)

            Case Else
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1287)
        End Select
    End Function

#End Region

#End Region

#Region " Resize Controls "

    ''' <summary>
    ''' Setting Height inside the resize handler can raise the handler again; this flag makes a
    ''' nested call return at once.
    ''' </summary>
    Private _handlingReaspectGlControl As Boolean

    Private Sub ReaspectGlControl(
        ByVal sender As Object,
        ByVal e As EventArgs)
        If Me._handlingReaspectGlControl Then Exit Sub
        Me._handlingReaspectGlControl = True
        ' The height follows the width at the stored ratio; a width of 600 at 2.0 gives 300.
        Me._glControl.Height =
           CInt(Fix(Me._glControl.Width / Me._aspectGlControl))
        Me._glControl.Invalidate()
        Me._handlingReaspectGlControl = False
    End Sub

    Private Sub ResizeProgressBar(
        ByVal sender As Object,
        ByVal e As EventArgs)

        ' The last progress column takes the width the other columns leave, minus 30 pixels; an
        ' 800 pixel list with 500 pixels of other columns gives 270.
        Dim progressBarhdr As ColumnHeader = Me._lastProgressColumn
        Dim totalWidth As Integer
        For Each hdr As ColumnHeader In Me.listWithDrives.Columns
            If hdr IsNot progressBarhdr Then
                totalWidth += hdr.Width
            End If
        Next
        progressBarhdr.Width =
           Me.listWithDrives.Width - totalWidth - 30
    End Sub

#End Region

#End Region

#End Region

#Region " Analysis "

    Private Sub analyzeButton_Click(
        ByVal sender As Object,
        ByVal e As EventArgs)
        ' The legend dialog is modal, and Using disposes it when it closes.
        Using frm As New LegendDialog
            frm.ShowDialog()
        End Using
    End Sub

#End Region

End Class
