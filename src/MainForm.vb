''' <summary>
''' The main window: the list of the program's pages on the left, the chosen page on the right,
''' the notice strip below them and the Help menu.
''' </summary>
Public Class MainForm
    Inherits Form

    Private ReadOnly pageList As New ListBox()
    Private ReadOnly pageHost As New Panel()
    Private ReadOnly pageFactories As New List(Of KeyValuePair(Of String, Func(Of Control)))
    Private ReadOnly createdPages As New Dictionary(Of String, Control)
    Public ReadOnly NoticeStrip As New FlowLayoutPanel()
    Public ReadOnly HelpMenu As New ToolStripMenuItem("Help")

    Public Shared Property Current As MainForm

    Public Sub New()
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

        Controls.Add(pageHost)
        Controls.Add(pageList)
        Controls.Add(NoticeStrip)
        Controls.Add(menu)

        RegisterPages()
        For Each page In pageFactories
            pageList.Items.Add(page.Key)
        Next
        AddHandler pageList.SelectedIndexChanged, Sub() ShowPage(CStr(pageList.SelectedItem))
    End Sub

    ''' <summary>The program's pages, in the order the list shows them.</summary>
    Private Sub RegisterPages()
    End Sub

    Public Sub AddPage(caption As String, create As Func(Of Control))
        pageFactories.Add(New KeyValuePair(Of String, Func(Of Control))(caption, create))
    End Sub

    ''' <summary>Shows the page of that caption, creating it (and calling its load) when first chosen.</summary>
    Public Function ShowPage(caption As String) As Control
        Dim page As Control = Nothing
        If caption Is Nothing Then Return Nothing
        If Not createdPages.TryGetValue(caption, page) Then
            Dim factory = pageFactories.FirstOrDefault(Function(p) p.Key = caption)
            If factory.Value Is Nothing Then Return Nothing
            page = factory.Value.Invoke()
            page.Dock = DockStyle.Fill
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
        If CStr(pageList.SelectedItem) <> caption Then pageList.SelectedItem = caption
        Return page
    End Function

End Class
