''' <summary>
''' The base of every page: a header (TopBanner) over the page's controls, the page's caption and title,
''' and its action buttons, drawn at the right of the header. A click on the header closes the page down to
''' its header or opens it again.
''' </summary>
Public Class BaseForm2
    Inherits UserControl

    ''' <summary>Raised when the focus enters the page.</summary>
    Public Event FocusEntered As EventHandler
    ''' <summary>Raised when the page is opened or closed (its height changed).</summary>
    Public Event OpenedOrClosed As EventHandler
    ''' <summary>Raised when Escape is pressed in the page.</summary>
    Public Event EscapePressed As EventHandler
    ''' <summary>Raised when the focus leaves the page.</summary>
    Public Event FocusLeft As EventHandler

    Public ReadOnly TopBanner As New Label()
    Protected _actions As ActionItem()
    Private ReadOnly actionBar As New FlowLayoutPanel()
    Private _isOpen As Boolean = True
    Private openHeight As Int32

    Public Sub New()
        TopBanner.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TopBanner.Size = New Size(Width, 18)
        TopBanner.BackColor = AppFlags.HeaderBackColor
        TopBanner.ForeColor = AppFlags.HeaderForeColor
        TopBanner.Font = New Font(Font, FontStyle.Bold)
        TopBanner.TextAlign = ContentAlignment.MiddleLeft
        actionBar.Dock = DockStyle.Right
        actionBar.AutoSize = True
        actionBar.WrapContents = False
        actionBar.Margin = Padding.Empty
        TopBanner.Controls.Add(actionBar)
        AddHandler TopBanner.Click, Sub() If _isOpen Then Close() Else Open()
        Controls.Add(TopBanner)
    End Sub

    ''' <summary>The page's caption (its name in the program).</summary>
    Public Property Caption As String

    ''' <summary>The text of the page's header.</summary>
    Public Property Title As String
        Get
            Return TopBanner.Text
        End Get
        Set(value As String)
            TopBanner.Text = value
        End Set
    End Property

    ''' <summary>The header, under the name the pages' designer code gives it.</summary>
    Protected ReadOnly Property CaptionLabel As Label
        Get
            Return TopBanner
        End Get
    End Property

    ''' <summary>The header, under the name the pages' designer code gives it.</summary>
    Protected ReadOnly Property controlHeader As Label
        Get
            Return TopBanner
        End Get
    End Property

    ''' <summary>The page's actions, shown as buttons in its header; Nothing entries are skipped.</summary>
    Public Property Buttons As ActionItem()
        Get
            Return _actions
        End Get
        Set(value As ActionItem())
            _actions = value
            ShowActions()
        End Set
    End Property

    Private Sub ShowActions()
        actionBar.Controls.Clear()
        If _actions Is Nothing Then Return
        For Each item As ActionItem In _actions
            If item IsNot Nothing Then actionBar.Controls.Add(item.CreateButton())
        Next
    End Sub

    ''' <summary>Whether the page is open (not closed down to its header).</summary>
    Public ReadOnly Property IsOpen As Boolean
        Get
            Return _isOpen
        End Get
    End Property

    ''' <summary>Opens the page to its full height.</summary>
    Public Sub Open()
        If _isOpen Then Return
        _isOpen = True
        Height = openHeight
        RaiseEvent OpenedOrClosed(Me, EventArgs.Empty)
    End Sub

    Private Sub Close()
        _isOpen = False
        openHeight = Height
        Height = TopBanner.Height
        RaiseEvent OpenedOrClosed(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Redraws the page and its controls.</summary>
    Public Sub Redraw()
        Invalidate(True)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ShowActions()
    End Sub

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        RaiseEvent FocusEntered(Me, e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e)
        RaiseEvent FocusLeft(Me, e)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.Escape Then RaiseEvent EscapePressed(Me, EventArgs.Empty)
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
