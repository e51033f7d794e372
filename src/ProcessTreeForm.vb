' Shows running processes in a DevExpress tree and lets the user refresh, inspect, reprioritise,
' restart, check and kill them. RefreshTree loads rows through QueryResultHolder inside a progress
' dialog and hands them to ProcessHelper.FillTree. The handlers then act on the focused node,
' reading its process id from cell "t1" and its file path from "t7". Killing happens in two steps:
' nodes are first queued in the shared ProcessHelper.TreeNodes list, then KillListedProcesses
' kills each one, waits, drops nodes whose process is gone and empties the list.
Imports System.Management
Imports System.IO

Partial Public Class ProcessTreeForm
    Inherits BaseForm2
    Implements IContentPage
#Region "Vars"
    Private contextMenuStrip1 As ContextMenuStrip
    ''' <summary>
    ''' Written only by TreeProcess_FocusedNodeChanged, which copies the focused node's "t4" cell
    ''' into it.
    ''' </summary>
    Private path_process As String
    ''' <summary>
    ''' Backing field for IsLoading; reading or setting the property has no other side effect.
    ''' </summary>
    Private _isLoading As Boolean
#End Region

    ''' <summary>
    ''' InitializeComponent has to run first, because every later statement touches controls it
    ''' creates.
    ''' </summary>
    Public Sub New()
        'Иницилиазация компонентов
        InitializeComponent()

        Me.labelAdmStatus.Text = Localizator.SG.Tr("54", 2559)

        'Create menu to win_proc
        Me.contextMenuStrip1 = New ContextMenuStrip()
        ' Sets 24x24 image scaling so the resource images added below are shown at a fixed size in
        ' the context menu.
        Me.contextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        ' Each context menu entry reuses a toolbar action through a Proc_*_Click adapter, because
        ' menu items raise a plain EventHandler rather than DevExpress ItemClick.
        Me.contextMenuStrip1.Items.Add(Localizator.SG.Tr("56", 1243), ImageLoader.GetImageFromResources("54"), New EventHandler(AddressOf Me.Proc_Refresh_Click))
        Me.contextMenuStrip1.Items.Add(Localizator.SG.Tr("662", 1694), ImageLoader.GetImageFromResources("57"), New EventHandler(AddressOf Me.Proc_OpenRootFolder_Click))
        Me.contextMenuStrip1.Items.Add(Localizator.SG.Tr("410", 1236), ImageLoader.GetImageFromResources("56"), New EventHandler(AddressOf Me.Proc_Info_Click))
        Me.contextMenuStrip1.Items.Add(Localizator.SG.Tr("1205", 1721), ImageLoader.GetImageFromResources("52"), New EventHandler(AddressOf Me.Proc_Restart_Click))
        Me.contextMenuStrip1.Items.Add(Localizator.SG.Tr("1202", 1696), ImageLoader.GetImageFromResources("55"), New EventHandler(AddressOf Me.Proc_CheckAll_Click))
        ' Attaching the menu to ProcessTree makes it open on a right click anywhere in the tree,
        ' even when no node is focused; the handlers it reaches have to cope with FocusedNode
        ' being Nothing.
        Me.ProcessTree.ContextMenuStrip = Me.contextMenuStrip1

        Me.barAndDockingController1.LookAndFeel.SkinName = "Caramel"

        ' These three settings stop the user from customising the bars at runtime, so the toolbar
        ' layout always stays as designed.
        Me.barManager.AllowQuickCustomization = False
        Me.barManager.AllowCustomization = False
        Me.barManager.ShowFullMenus = False

        'Toolbar icons
        Me.toolButton_refresh.Glyph = ImageLoader.GetImageFromResources("53")
        Me.toolButton_openFolder.Glyph = ImageLoader.GetImageFromResources("57")
        Me.toolButton_properties.Glyph = ImageLoader.GetImageFromResources("56")
        Me.barSubItem_Process.Glyph = ImageLoader.GetImageFromResources("57")
        Me.barSubItem_Restart.Glyph = ImageLoader.GetImageFromResources("54")
        Me.barButtonItem_CheckAll.Glyph = ImageLoader.GetImageFromResources("55")

        ' Captions are applied last, once every menu item and toolbar button exists.
        InitLocalization()
    End Sub
#Region "Localization"
    ''' <summary>
    ''' Called by the constructor and also exposed as IContentPage.ApplyLocalization, so running it
    ''' again overwrites every caption below with the current Localizator text.
    ''' </summary>
    Private Sub InitLocalization() Implements IContentPage.ApplyLocalization
        treeListColumn_Obj.Caption = Localizator.SG.Tr("310", 1714)
        treeListColumn_Id.Caption = Localizator.SG.Tr("307", 1734)
        treeListColumn_Priority.Caption = Localizator.SG.Tr("309", 1735)
        treeListColumn_State.Caption = Localizator.SG.Tr("308", 1736)
        treeListColumn_User.Caption = Localizator.SG.Tr("314", 1737)
        treeListColumn_File.Caption = Localizator.SG.Tr("313", 1738)
        treeListColumn_Priority2.Caption = Localizator.SG.Tr("310", 1739)
        treeListColumn_Name.Caption = Localizator.SG.Tr("310", 1740)
        treeListColumn_Path.Caption = Localizator.SG.Tr("315", 1707)
        Me.TreeListColumnWhitelist.Caption = Localizator.SG.Tr("307", 1741)

        bar_menu.BarName = Localizator.SG.Tr("466", 1081)
        bar_menu.Text = Localizator.SG.Tr("311", 1081)
        Me.toolButton_refresh.Caption = Localizator.SG.Tr("125", 1243)
        Me.toolButton_openFolder.Caption = Localizator.SG.Tr("662", 1694)
        Me.toolButton_properties.Caption = Localizator.SG.Tr("410", 1236)

        Me.barSubItem_Process.Caption = Localizator.SG.Tr("535", 1742)
        Me.barButtonItem_restart.Caption = Localizator.SG.Tr("1205", 1720)
        Me.barButtonItem_SetPriorityNormal.Caption = Localizator.SG.Tr("54", 1719)
        Me.barButtonItem_SetPriorityHigh.Caption = Localizator.SG.Tr("55", 1718)
        Me.barButtonItem_SetPriorityRealTime.Caption = Localizator.SG.Tr("309", 1717)
        Me.barButtonItem_SetPriorityLow.Caption = Localizator.SG.Tr("57", 1716)
        Me.barButtonItem_SetPriorityBelowNormal.Caption = Localizator.SG.Tr("56", 1715)

        Me.barSubItem_Restart.Caption = Localizator.SG.Tr(Localizator.SG.Tr("549", 1721), 1721)
        Me.barButtonItem_autorun.Caption = Localizator.SG.Tr(Localizator.SG.Tr("410", 1721), 1721)
        Me.barButtonItem_memoryWS.Caption = Localizator.SG.Tr("1202", 1743)

        Me.barSubItem_files_folder.Caption = Localizator.SG.Tr(Localizator.SG.Tr("214", 1744), 1744)

        Me.toolBtn_About.Caption = Localizator.SG.Tr(Localizator.SG.Tr("158", 1745), 1745)
        Me.toolBtn_Rights.Caption = Localizator.SG.Tr(Localizator.SG.Tr("109", 1746), 1746)
        Me.toolBtn_files_folder.Caption = Localizator.SG.Tr("831", 1747)

        Me.barButtonItem_CheckAll.Caption = Localizator.SG.Tr("1204", 1696)
        MainMenu.BarName = Localizator.SG.Tr("", 1252)
        MainMenu.Text = Localizator.SG.Tr("", 1252)

        Me.barSubItem2.Caption = Localizator.SG.Tr(Localizator.SG.Tr("56", 1744), 1744)
        Me.barButtonItem4.Caption = Localizator.SG.Tr(Localizator.SG.Tr("103", 1745), 1745)
        Me.barButtonItem5.Caption = Localizator.SG.Tr(Localizator.SG.Tr("20", 1746), 1746)
        Me.barButtonItem6.Caption = Localizator.SG.Tr("104", 1747)

        Me.label_ProcessInfo.Text = Localizator.SG.Tr("1203", 1748)
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting VisibleIndex to -1 takes a DevExpress column out of the visible layout without
    ''' removing its data. The tree is then reloaded from scratch, and any error is logged instead
    ''' of thrown.
    ''' </summary>
    Public Sub HideSystemColumns()
        Try
            Me.ProcessTree.Columns("3").VisibleIndex = -1
            Me.ProcessTree.Columns("7").VisibleIndex = -1
            Me.ProcessTree.Columns("9").VisibleIndex = -1

            RefreshTree()
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Part of the IContentPage contract; this form keeps the flag but never reads it.
    ''' </summary>
    Public Property IsLoading() As Boolean Implements IContentPage.IsLoading
        Get
            Return _isLoading
        End Get
        Set(ByVal value As Boolean)
            _isLoading = value
        End Set
    End Property

#End Region

#Region "Global ToolBar handlers"

    ''' <summary>
    ''' Menu clicks pass ordinary EventArgs, so the TryCast yields Nothing; this works only because
    ''' the target handlers never use e.
    ''' </summary>
    Private Sub Proc_CheckAll_Click(sender As Object, e As EventArgs)
        barButtonItem_CheckAll_ItemClick(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    Private Sub Proc_OpenRootFolder_Click(sender As Object, e As EventArgs)
        barButtonItem_OpenFolder_ItemClick(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    Private Sub Proc_Restart_Click(sender As Object, e As EventArgs)
        Me.RestartProcess(False)
    End Sub

    Private Sub Proc_Refresh_Click(sender As Object, e As EventArgs)
        RefreshTree()
    End Sub

    ''' <summary>
    ''' The dialog gets this form as its argument, and it is shown only when a node is focused.
    ''' </summary>
    Private Sub Proc_Info_Click(sender As Object, e As EventArgs)
        Dim prop As New NodeDetailsDialog(Me)
        If ProcessTree.FocusedNode IsNot Nothing Then
            prop.ShowDialog()
        End If
    End Sub
#End Region

#Region "Контроль процессов"

    ''' <summary>
    ''' Rebuilds the whole tree: it clears nodes, trims cached icons, loads process rows under a
    ''' progress dialog and fills the tree again. It is also IContentPage.LoadContent and runs after
    ''' restarts and column hiding.
    ''' </summary>
    Public Sub RefreshTree() Implements IContentPage.LoadContent
        ' 32-bit depth keeps icon alpha channels when FillTree adds process icons to this list.
        imageList_ico.ColorDepth = ColorDepth.Depth32Bit

        Me.Cursor = Cursors.WaitCursor
        ProcessTree.ClearNodes()

        Try
            Dim list_Of_Proc As New QueryResultHolder()

            ' Each pass removes the second-to-last image, so the first and last survive. For
            ' example, [A,B,C,D,E] becomes [A,B,C,E], then [A,B,E], then [A,E]. StateImages
            ' shrinks one entry per pass too, and a failed removal there is swallowed so the loop
            ' still ends.
            While imageList_ico.Images.Count > 2
                Try
                    If imageList_ico.Images.Count <> 0 Then
                        imageList_ico.Images.RemoveAt(imageList_ico.Images.Count - 2)
                    End If
                    If StateImages.Images.Count <> 0 Then
                        StateImages.Images.RemoveAt(StateImages.Images.Count - 2)
                    End If
                Catch
                End Try
            End While


            list_Of_Proc.Results = Nothing

            ' MethodInvoker takes no arguments and returns nothing, so LoadResults stores the
            ' process list in the holder's Results field instead.
            ProgressDialog.ShowOwned(Nothing, Localizator.SG.Tr("125", 1722), New System.Windows.Forms.MethodInvoker(AddressOf list_Of_Proc.LoadResults))

            ' FillTree reads Results only after ShowOwned has returned; if loading failed, Results
            ' keeps the Nothing set above.
            ProcessHelper.FillTree(Me.ProcessTree, Me.imageList_ico, list_Of_Proc.Results)


            Me.Cursor = Cursors.[Default]
        Catch ex As Exception
            ErrorLogger.Log(ex)
        Finally
            ' Finally restores the cursor on the error path as well, because the Catch only logs.
            Me.Cursor = Cursors.[Default]
        End Try
        Me.ProcessTree.Refresh()
    End Sub

    ''' <summary>
    ''' Keeps path_process and the info label in step with the focused row. When focus is cleared,
    ''' e.Node is Nothing and both keep their last values.
    ''' </summary>
    Private Sub TreeProcess_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs)
        If e.Node IsNot Nothing Then
            path_process = CStr(e.Node.GetValue("t4"))
            Me.label_ProcessInfo.Text = Localizator.SG.Tr("886", 1723) & _
                ValueFormatter.ToText(path_process)
        End If
    End Sub

    ''' <summary>
    ''' Colours rows by the text in their state cells. The focused node is skipped so its selection
    ''' look is left alone, and only the first matching branch applies. An exception, for example
    ''' from calling ToString on an empty cell, is swallowed and the row keeps its default look.
    ''' </summary>
    Private Sub TreeProcess_NodeCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs)
        Try
            If e.Node IsNot Me.ProcessTree.FocusedNode AndAlso e.Node("t3").ToString() IsNot Nothing Then
                'Окрашиваем строки в зависимости от их состояния

                If e.Node("t6").ToString() = Localizator.SG.Tr("136", 1663) Then
                    e.Appearance.ForeColor = Color.Blue
                ElseIf e.Node("t5").ToString() = "Hight" Then
                    e.Appearance.ForeColor = Color.Navy
                ElseIf e.Node("t4").ToString() = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("171", 1732), 1732), 1732), 1732) Then
                    'Защищенные процессы системы выделются красным цветом
                    e.Appearance.ForeColor = Color.Maroon
                ElseIf e.Node("t5").ToString() = Localizator.SG.Tr(Localizator.SG.Tr("172", 1733), 1733) Then
                    'Неопределенные процессы
                    e.Appearance.ForeColor = Color.Red
                ElseIf e.Node("t7").ToString() <> "" AndAlso e.Node("t4").ToString() <> Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("172", 1732), 1732), 1732), 1732) Then
                    e.Appearance.BackColor = Color.White
                    e.Appearance.ForeColor = Color.Navy

                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub TreeProcess_NodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeChangedEventArgs)
    End Sub
    ''' <summary>
    ''' After confirmation, it queues every node of every root subtree through AddNodesToKillList
    ''' and then runs the kill pass. A failure in one root subtree is logged and does not stop the
    ''' other roots.
    ''' </summary>
    Private Sub TreeProcess_KillAll()
        If System.Windows.Forms.MessageBox.Show(Localizator.SG.Tr("479", 1724), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("574", 1725), 1725), 1725), 1725), 1725), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To Me.ProcessTree.Nodes.Count - 1
                Try
                    AddNodesToKillList(Me.ProcessTree.Nodes(i))
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
                ' DoEvents lets the UI repaint between root subtrees while the whole walk runs on
                ' the UI thread.
                Application.DoEvents()

            Next
            KillListedProcesses()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as TreeProcess_KillAll, except that AddRegularNodesToKillList picks which nodes to
    ''' queue.
    ''' </summary>
    Private Sub TreeProcess_KillRegular()
        If System.Windows.Forms.MessageBox.Show(Localizator.SG.Tr("479", 1726), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("1147", 1725), 1725), 1725), 1725), 1725), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To Me.ProcessTree.Nodes.Count - 1
                Try
                    AddRegularNodesToKillList(Me.ProcessTree.Nodes(i))
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
                Application.DoEvents()

            Next

            KillListedProcesses()
        End If

    End Sub

    ''' <summary>
    ''' Kills only what was queued earlier, for example through toolBtn_AddToKillList; it walks
    ''' nothing itself.
    ''' </summary>
    Private Sub TreeProcess_KillListed()
        If MessageBox.Show(Localizator.SG.Tr("370", 1731), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("572", 1725), 1725), 1725), 1725), 1725), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Try
                KillListedProcesses()
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Kills every queued node by its "t1" process id, waits, then takes a WMI snapshot of live
    ''' process ids. Queued nodes whose id is missing from that snapshot are removed from the tree.
    ''' The shared queue is cleared at the end, so each call uses it up.
    ''' </summary>
    Private Sub KillListedProcesses()
        Dim All_Proc_Node As New ArrayList()

        For Each one As DevExpress.XtraTreeList.Nodes.TreeListNode In ProcessHelper.TreeNodes
            Try
                ' GetProcessById throws when the id is no longer running, and Kill throws when
                ' access is denied; either way the error is logged and the next node is tried.
                Process.GetProcessById(CInt(one.GetValue("t1"))).Kill()
                Application.DoEvents()
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try
        Next


        ' The three-second pause gives the killed processes time to exit before the snapshot, so
        ' they are not counted as still alive.
        System.Threading.Thread.Sleep(3000)
        Dim processClass As New ManagementClass("Win32_Process")
        Dim instances As ManagementObjectCollection = processClass.GetInstances()

        For Each wmiProcess As ManagementObject In instances
            ' Ids are kept as strings so they can be compared directly with the "t1" cell values
            ' below.
            All_Proc_Node.Add(wmiProcess("ProcessId").ToString())
            wmiProcess.Dispose()
        Next
        instances.Dispose()
        processClass.Dispose()
        ' Set to True when the node's id is found among the live processes; it is reset after
        ' every node so one match does not carry over to the next.
        Dim IsTouch_ As Boolean = False
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In ProcessHelper.TreeNodes
            'Проврека на существование процесса
            Try
                For Each KeyProcess_ As String In All_Proc_Node
                    Try
                        If KeyProcess_ = node.GetValue("t1") Then
                            IsTouch_ = True
                        End If

                    Catch ex As Exception
                        ErrorLogger.Log(ex)
                    End Try

                Next
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try


            ' A node is removed only when its process id was absent from the snapshot, so
            ' processes that survived Kill stay listed.
            If Not IsTouch_ Then
                ProcessTree.BeginUpdate()
                Try
                    ProcessTree.Nodes.Remove(node)
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
                ProcessTree.EndUpdate()
            End If
            IsTouch_ = False
        Next
        All_Proc_Node.Clear()
        ProcessHelper.TreeNodes.Clear()
    End Sub

    ''' <summary>
    ''' Walks depth-first, parent before children, and queues each node whose looked-up cells match
    ''' either of two localized values. It recurses into every child whether or not the parent
    ''' matched.
    ''' </summary>
    Private Shared Sub AddRegularNodesToKillList(ByVal Nodes As DevExpress.XtraTreeList.Nodes.TreeListNode)

        If Nodes.GetValue(Localizator.SG.Tr("1250", 1107)) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("155", 1732), 1732), 1732), 1732) OrElse Nodes.GetValue(Localizator.SG.Tr("1251", 1107)) = Localizator.SG.Tr(Localizator.SG.Tr("298", 1733), 1733) Then

            ProcessHelper.TreeNodes.Add(Nodes)
        End If
        For Each childNodes As DevExpress.XtraTreeList.Nodes.TreeListNode In Nodes.Nodes
            AddRegularNodesToKillList(childNodes)
        Next
    End Sub
    ''' <summary>
    ''' Queues every node whose "t2" cell is not "ProcInfoAutorunAdd" and recurses into all children
    ''' either way. A node with an empty "t2" makes ToString throw, which ends the walk of that root
    ''' subtree in the caller's Try.
    ''' </summary>
    Private Shared Sub AddNodesToKillList(ByVal Nodes As DevExpress.XtraTreeList.Nodes.TreeListNode)

        If Nodes.GetValue("t2").ToString() <> "ProcInfoAutorunAdd" Then
            ProcessHelper.TreeNodes.Add(Nodes)
        End If
        For Each childNodes As DevExpress.XtraTreeList.Nodes.TreeListNode In Nodes.Nodes
            AddNodesToKillList(childNodes)
        Next
    End Sub
    ''' <summary>
    ''' Kills the direct children of a node depth-first, each child before its own descendants. When
    ''' one child fails, that failure is logged and that child's descendants are skipped, because
    ''' the recursive call sits in the same Try.
    ''' </summary>
    Private Shared Sub KillChildProcesses(ByVal Nodes As DevExpress.XtraTreeList.Nodes.TreeListNode)

        For i As Short = 0 To CShort(Nodes.Nodes.Count - 1)
            Try
                Process.GetProcessById(CInt(Nodes.Nodes(i).GetValue("t3"))).Kill()

                KillChildProcesses(Nodes.Nodes(i))
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Marks the node as busy in "t2" and scrolls it into view, then classifies it and writes the
    ''' outcome into status cells. The children are checked recursively in a separate Try, so a
    ''' failed classification still lets the walk go on.
    ''' </summary>
    Private Sub CheckProcess(ByVal Nodes As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Try
            Nodes.SetValue("t2", Localizator.SG.Tr("98", 1663))
            ' DoEvents lets the busy marker and the scroll paint before the slower checks below
            ' block the UI thread.
            Application.DoEvents()

            ProcessTree.MakeNodeVisible(Nodes)
            Application.DoEvents()
            If IsWhiteProcess(CStr(Nodes.GetValue("t3")), CStr(Nodes.GetValue("t0"))) Then
                Nodes.SetValue("t2", "")
            ElseIf Nodes.GetValue("t7") <> "" Then
                Dim strOut As String = FindMatchingProcess(CStr(Nodes.GetValue("t9")), CStr(Nodes.GetValue("t7")))
                ' For example, when "t7" is "Unable to get modules", FindMatchingProcess returns
                ' it unchanged, this test is true and "t3" becomes "Critical".
                If strOut.ToLower().Contains("unable") Then
                    Nodes.SetValue("t3", "Critical")
                ElseIf (Not String.IsNullOrEmpty(TryCast(Nodes.GetValue("t3"), String))) AndAlso Nodes.GetValue("t7").ToString().ToLower().Contains("unable") Then
                    Nodes.SetValue("t3", Localizator.SG.Tr(Localizator.SG.Tr("173", 1733), 1733))
                ElseIf strOut <> "" Then
                    Nodes.SetValue("t4", strOut)
                Else
                    Nodes.SetValue("t4", Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("174", 1732), 1732), 1732), 1732))
                End If
            Else
                Nodes.SetValue("", Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("", 1732), 1732), 1732), 1732))
            End If
        Catch
            ' Any failure during classification, including one rethrown by FindMatchingProcess,
            ' leaves a fixed localized marker in "t4".
            Nodes.SetValue("t4", Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("209", 1732), 1732), 1732), 1732))
        End Try
        Try
            If Nodes.Nodes.Count > 0 Then
                For i As Short = 0 To CShort(Nodes.Nodes.Count - 1)
                    CheckProcess(Nodes.Nodes(i))
                Next
            End If
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Returns fullPath unchanged when it equals "Unable to get modules", without starting any
    ''' process. Otherwise it runs Handle.exe with idProc as a single quoted argument and reads that
    ''' tool's standard output.
    ''' </summary>
    Public Shared Function FindMatchingProcess(ByVal idProc As String, ByVal fullPath As String) As String

        Try


            If fullPath = "Unable to get modules" Then
                Return fullPath
            End If
            Using pr As New Process()
                ' Redirecting standard output requires UseShellExecute to be False; CreateNoWindow
                ' keeps a console window from appearing.
                pr.StartInfo.UseShellExecute = False
                pr.StartInfo.RedirectStandardOutput = True
                pr.StartInfo.CreateNoWindow = True
                pr.StartInfo.FileName = "Handle.exe"
                ' Any double quotes inside idProc are stripped before wrapping it in quotes, so
                ' the value always reaches Handle.exe as exactly one argument.
                pr.StartInfo.Arguments = """" & Replace(idProc, """", "") & """"
                pr.Start()

                Dim sOut As StreamReader = pr.StandardOutput

                While Not sOut.EndOfStream
                    Dim str As String = sOut.ReadLine()
                    If str.ToLower().Contains([String].Empty) Then
                        Return fullPath
                    End If
                End While
                sOut.Close()
                pr.Close()
            End Using
        Catch
            ' A bare Throw rethrows with the original stack, leaving the Catch in CheckProcess to
            ' handle it.
            Throw
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Disables the tree while every root subtree is checked, so the user cannot change focus or
    ''' nodes halfway through. Finally re-enables it even when a check throws.
    ''' </summary>
    Private Sub CheckAllProcesses()
        Try
            Me.ProcessTree.Enabled = False
            For i As Short = 0 To CShort(Me.ProcessTree.Nodes.Count - 1)
                CheckProcess(Me.ProcessTree.Nodes(i))
            Next
        Finally
            Me.ProcessTree.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Restarts the focused process by killing it, waiting for it to exit and starting its "t7"
    ''' path again, with no arguments. The tree is reloaded whether or not this succeeds, and a
    ''' missing focused node just logs a NullReferenceException.
    ''' </summary>
    Private Sub RestartProcess(ByVal withChildren As Boolean)
        Try
            Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.ProcessTree.FocusedNode
            ' The Process object is taken before the kill so that WaitForExit can block on this
            ' instance.
            Dim proc As Process = Process.GetProcessById(CInt(node.GetValue("t1")))
            Dim fileName As String = CStr(node.GetValue("t7"))
            If withChildren Then KillChildProcesses(node)
            proc.Kill()
            ' Waiting for exit stops the new instance from starting while the old one is still
            ' shutting down.
            proc.WaitForExit()
            Process.Start(fileName)
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
        RefreshTree()
    End Sub

    ''' <summary>
    ''' Returns False when both arguments are Nothing. Otherwise it compares the lowercased path,
    ''' with Nothing treated as empty, against a fixed set of names, then compares fullPath.
    ''' </summary>
    Private Shared Function IsWhiteProcess(ByVal path As String, ByVal fullPath As String) As Boolean
        If fullPath Is Nothing AndAlso path Is Nothing Then
            Return False
        End If

        Select Case If(path, "").ToLower()
            Case "", "", "", "", "", "", "", "", ""
                Return True

        End Select
        Return Not String.IsNullOrEmpty(fullPath) AndAlso (fullPath.ToLower() = "" OrElse fullPath.ToLower() = "")
    End Function

#End Region


#Region "ToolBar"

    Private Sub barButtonItem_RefreshDataProcess_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        RefreshTree()
    End Sub

    Private Sub barButtonItem_OpenFolder_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            ' Explorer's "/select," switch opens the folder that contains the file and highlights
            ' the file. Without a focused node, or when the path is invalid, the error is only
            ' logged.
            Process.Start("Explorer.exe", CStr("/select,""" & Me.ProcessTree.FocusedNode.GetValue("t7") & """"))
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub
#End Region

#Region "ToolBar right"
    Private Sub barButtonItem_properties_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Dim prop As New NodeDetailsDialog(Me)
        If ProcessTree.FocusedNode IsNot Nothing Then
            prop.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Each priority handler writes the new priority text into "t5" first, then passes the node's
    ''' "t1" id to ProcessHelper.SetProcessPriority. The cell therefore shows the new value even if
    ''' that call fails.
    ''' </summary>
    Private Sub barButtonItem_SetPriorityLow_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("t5", Localizator.SG.Tr(Localizator.SG.Tr("93", 1715), 1715))

        Dim id As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("t1"))
        ProcessHelper.SetProcessPriority(id, Localizator.SG.Tr(Localizator.SG.Tr("93", 1715), 1715))
    End Sub

    Private Sub barButtonItem_SetPriorityHigh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("t5", Localizator.SG.Tr(Localizator.SG.Tr("142", 1719), 1719))


        Dim id As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("t1"))

        ProcessHelper.SetProcessPriority(id, Localizator.SG.Tr(Localizator.SG.Tr("142", 1719), 1719))
    End Sub


    Private Sub barButtonItem_SetPriorityRealTime_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("t5", Localizator.SG.Tr(Localizator.SG.Tr("106", 1720), 1720))

        Dim id As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("t1"))

        ProcessHelper.SetProcessPriority(id, Localizator.SG.Tr(Localizator.SG.Tr("92", 1720), 1720))
    End Sub
    Private Sub barButtonItem_SetPriorityNormal_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("t5", Localizator.SG.Tr(Localizator.SG.Tr("346", 1717), 1717))

        Dim id As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("t1"))

        ProcessHelper.SetProcessPriority(id, Localizator.SG.Tr(Localizator.SG.Tr("83", 1717), 1717))
    End Sub
    Private Sub barButtonItem_SetPriorityBelowNormal_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("t5", Localizator.SG.Tr(Localizator.SG.Tr("347", 1716), 1716))

        Dim id As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("t1"))

        ProcessHelper.SetProcessPriority(id, Localizator.SG.Tr(Localizator.SG.Tr("349", 1716), 1716))
    End Sub

    Private Sub barButtonItem_SetPriorityAboveNormal_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("t5", Localizator.SG.Tr(Localizator.SG.Tr("350", 1718), 1718))

        Dim id As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("t1"))

        ProcessHelper.SetProcessPriority(id, Localizator.SG.Tr(Localizator.SG.Tr("348", 1718), 1718))
    End Sub


    ''' <summary>
    ''' Restarts only the focused process; barButtonItem_RestartWithChildren_ItemClick also kills
    ''' its child processes first.
    ''' </summary>
    Private Sub barButtonItem_Restart_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.RestartProcess(False)
    End Sub
    Private Sub barButtonItem_RestartWithChildren_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.RestartProcess(True)
    End Sub

#End Region

#Region "Global ToolBar handlers"

    ''' <summary>
    ''' The wait cursor covers the confirmation box, the tree walk and the kill pass, because they
    ''' all run on the UI thread.
    ''' </summary>
    Private Sub barbuttonItem_KillRegular_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        TreeProcess_KillRegular()
        Me.Cursor = Cursors.[Default]
    End Sub

    Private Sub barbuttonItem_KillAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        TreeProcess_KillAll()
        Me.Cursor = Cursors.[Default]
    End Sub

    Private Sub toolBtn_ShowKillList_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Call New ProcessListForm().ShowDialog()
    End Sub


    ''' <summary>
    ''' Only queues the focused node; nothing is killed until a kill command runs. Any exception
    ''' here is ignored.
    ''' </summary>
    Private Sub toolBtn_AddToKillList_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Try
            ProcessHelper.TreeNodes.Add(Me.ProcessTree.FocusedNode)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub toolBtn_KillListed_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        TreeProcess_KillListed()
        Me.Cursor = Cursors.[Default]
    End Sub

    Private Sub barButtonItem_CheckAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        CheckAllProcesses()
        Me.Cursor = Cursors.[Default]
    End Sub

    ''' <summary>
    ''' Repaints the tree each time the form paints, keeping the two in step.
    ''' </summary>
    Private Sub ProcessTreeForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Me.ProcessTree.Refresh()
    End Sub


#End Region

    ''' <summary>
    ''' Carries the result of GetProcessList out of the no-argument LoadResults call that
    ''' ProgressDialog runs, for RefreshTree to read afterwards.
    ''' </summary>
    Private NotInheritable Class QueryResultHolder
        Public Results As List(Of String())

        Public Sub LoadResults()
            Results = ProcessHelper.GetProcessList()
        End Sub
    End Class
End Class
