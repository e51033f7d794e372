''' <summary>
''' The main window: the list of the program's pages on the left, the chosen page on the right,
''' the notice strip below them and the Help menu.
''' </summary>
Public Class MainForm
    Inherits Form

    Private ReadOnly pageList As New ListBox()
    Private ReadOnly pageHost As New Panel()
    ''' <summary>
    ''' Caption and factory pairs in registration order; a list keeps that order for the list box
    ''' and for lookups by caption.
    ''' </summary>
    Private ReadOnly pageFactories As New List(Of KeyValuePair(Of String, Func(Of Control)))
    ''' <summary>
    ''' Pages already built, keyed by caption, so each page is created at most once and then reused.
    ''' </summary>
    Private ReadOnly createdPages As New Dictionary(Of String, Control)
    ''' <summary>
    ''' Maps a page's declared type to its caption so that a request naming only a type can find the
    ''' page; a type registered twice keeps its later caption.
    ''' </summary>
    Private ReadOnly pageTypes As New Dictionary(Of Type, String)
    Public ReadOnly NoticeStrip As New FlowLayoutPanel()
    Public ReadOnly HelpMenu As New ToolStripMenuItem("Help")

    Public Shared Property Current As MainForm

    Public Sub New()
        ' Holds whichever instance was constructed last.
        Current = Me
        Text = "System Maintenance"
        Size = New Size(1024, 720)
        StartPosition = FormStartPosition.CenterScreen

        pageHost.Dock = DockStyle.Fill
        pageList.Dock = DockStyle.Left
        pageList.Width = 180
        pageList.IntegralHeight = False
        NoticeStrip.Dock = DockStyle.Bottom
        NoticeStrip.AutoSize = True
        NoticeStrip.FlowDirection = FlowDirection.TopDown
        NoticeStrip.WrapContents = False
        Dim menu As New MenuStrip()
        menu.Items.Add(HelpMenu)
        MainMenuStrip = menu

        ' Docking runs from the last-added control back to the first, so the menu takes the top,
        ' the notice strip the bottom, the list the left, and the host fills what remains.
        Controls.Add(pageHost)
        Controls.Add(pageList)
        Controls.Add(NoticeStrip)
        Controls.Add(menu)

        RegisterPages()
        For Each page In pageFactories
            pageList.Items.Add(page.Key)
        Next
        AddHandler pageList.SelectedIndexChanged, Sub() ShowPage(CStr(pageList.SelectedItem))
        HelpMenu.DropDownItems.Add("About", Nothing, Sub()
                                                        Using about As New AboutForm()
                                                            about.ShowDialog(Me)
                                                        End Using
                                                    End Sub)
        ' An unregistered type yields a default pair whose Value is Nothing, so ShowPage receives
        ' Nothing and does nothing.
        AddHandler MaintenanceChecks.PageRequested, Sub(type, e) ShowPage(pageTypes.FirstOrDefault(Function(p) p.Key Is type).Value)
        ' Background checks start only after the window is first displayed, not during
        ' construction.
        AddHandler Shown, Sub() MaintenanceChecks.StartBackground()
    End Sub

    ''' <summary>The program's pages, in the order the list shows them.</summary>
    Private Sub RegisterPages()
        AddPage("Settings", Function() New SettingsPanel())
        AddPage("Device manager", Function() New OptionsPanel())
        AddPage("Links", Function() New LauncherPanel())
        AddPage("Processes", Function() New ProcessTreeForm())
        AddPage("Services", Function() New ServicesPage())
        AddPage("Optimizer", Function() New TaskListPanel())
        AddPage("Tweaks", Function() New TweakPanel())
        AddPage("Defragmenter", Function() New ClusterRunView())
        AddPage("Sensors", Function() New SensorPanelHost(New SensorReader()))
        AddPage("Disk health", Function() New SmartDetailsPanel(New SystemInformer.SmartReader(), 0))
        AddPage("Disk performance", Function()
                                        Dim chart As New BarChartControl()
                                        chart.SetData(New ReadingSet(New SystemInformer.SmartReader()))
                                        Return chart
                                    End Function)
        AddPage("Startup", Function() New FileListForm())
        AddPage("Startup components", Function() New ListContext())
        AddPage("File types", Function() New ExtensionsPanel())
        AddPage("System overview", Function() New IconListForm())
        AddPage("Shell menu", Function() New ShellMenuPage())
    End Sub

    Public Sub AddPage(Of T As Control)(caption As String, create As Func(Of T))
        ' Wraps the typed factory so every page fits one Func(Of Control) list.
        pageFactories.Add(New KeyValuePair(Of String, Func(Of Control))(caption, Function() create()))
        pageTypes(GetType(T)) = caption
    End Sub

    ''' <summary>Shows the page of that caption, creating it (and calling its load) when first chosen.</summary>
    Public Function ShowPage(caption As String) As Control
        Dim page As Control = Nothing
        If caption Is Nothing Then Return Nothing
        If Not createdPages.TryGetValue(caption, page) Then
            ' An unknown caption gives a default pair with a Nothing factory, caught by the next
            ' check.
            Dim factory = pageFactories.FirstOrDefault(Function(p) p.Key = caption)
            If factory.Value Is Nothing Then Return Nothing
            Try
                page = factory.Value.Invoke()
            Catch ex As Exception
                ErrorLogger.Log(ex)
                ' A failed creation is not cached, so choosing the page again retries the factory.
                Return Nothing
            End Try
            page.Dock = DockStyle.Fill
            ' The page is cached before LoadContent runs, so a load that throws leaves the page in
            ' place and is not retried.
            createdPages(caption) = page
            pageHost.Controls.Add(page)
            If TypeOf page Is IContentPage Then
                Try
                    DirectCast(page, IContentPage).LoadContent()
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
            End If
        End If
        page.BringToFront()
        ' Keeps the list in step when a page is shown from code; the SelectedIndexChanged this
        ' raises calls ShowPage again, which finds the cached page and a matching selection, so it
        ' stops there.
        If CStr(pageList.SelectedItem) <> caption Then pageList.SelectedItem = caption
        Return page
    End Function

End Class
