' Shows one Notice in a group box with its title, prompt, an action button and a hide button,
' coloring the caption by severity. Hide raises CloseRequested. Action first raises ActionInvoked
' when the notice hides on action, then runs the notice's callback. HoverEnabled is shared by all
' panels and is cleared by a click or a mouse move.
Imports System.ComponentModel
Imports System.Windows.Forms

Imports DevExpress.XtraEditors
Imports Localizator

Public Class NoticePanel

    ''' <summary>
    ''' Shared by every panel; once cleared by any panel, nothing shown sets it back to True.
    ''' </summary>
    Public Shared HoverEnabled As Boolean = True

    Public Event CloseRequested As EventHandler
    Public Event ActionInvoked As EventHandler

    ''' <summary>
    ''' Localized defaults come first so the Item setter can overwrite them with the notice's own
    ''' texts; notice must not be Nothing, because the setter reads it directly.
    ''' </summary>
    Sub New(ByVal notice As Notice)
        InitializeComponent()
        LocalizeControls()
        Item = notice
        OnResize(EventArgs.Empty)
    End Sub

    Private Sub LocalizeControls()
        btnHide.ToolTip = SG.Tr(StringDecoder.DecodeString("", 5), 1011)
        btnAction.Text = SG.Tr(StringDecoder.DecodeString("", 3), 1851)
        gbMain.Text = SG.Tr(StringDecoder.DecodeString("", 8), 1852)
    End Sub

    Dim shownNotice As Notice
    Public Property Item As Notice
        Get
            Return shownNotice
        End Get
        Set(ByVal value As Notice)
            shownNotice = value
            gbMain.Text = shownNotice.Title
            lblMessage.Text = shownNotice.Prompt
            btnHide.Visible = shownNotice.Cancellable
            ' Aligns the action button's right edge with the hidden hide button's right edge,
            ' taking its place.
            If Not shownNotice.Cancellable Then btnAction.Left = btnHide.Right - btnAction.Width
            btnAction.Text = shownNotice.ActionName
            ' With no callback, the hide button is forced visible even for non-cancellable
            ' notices, so the panel can still be dismissed.
            If shownNotice.Action Is Nothing AndAlso shownNotice.ActionWithParameters Is Nothing Then
                btnAction.Visible = False
                btnHide.Visible = True
            End If
            gbMain.AppearanceCaption.ForeColor = SeverityColor
        End Set
    End Property

    Private ReadOnly Property SeverityColor As Color
        Get
            Select Case shownNotice.Severity
                Case NoticeSeverity.Debug : Return Color.LightBlue
                Case NoticeSeverity.Info : Return Color.Navy
                Case NoticeSeverity.Informational : Return Color.Navy
                Case NoticeSeverity.Warning : Return Color.Maroon
                Case NoticeSeverity.Error : Return Color.Red
                ' Unknown severities blend into the panel's BackColor.
                Case Else : Return BackColor
            End Select
        End Get
    End Property

    Private Sub btnHide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHide.Click
        RaiseEvent CloseRequested(Me, EventArgs.Empty)
    End Sub

    Private Sub btnAction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAction.Click
        If Item Is Nothing Then Return
        ' ActionInvoked fires before the callback, so a listener may remove the panel first; the
        ' callback still runs.
        If Item.HideOnAction Then RaiseEvent ActionInvoked(Me, EventArgs.Empty)
        ' Falls back to the parameterized callback when Action is Nothing; the setter hides this
        ' button when both are Nothing.
        If Item.Action IsNot Nothing Then Item.Action.Invoke() Else Item.ActionWithParameters.Invoke(Item.ActionParameters)
    End Sub

    Private Sub NoticePanel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        HoverEnabled = False
    End Sub

    Private Sub gbMain_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles gbMain.MouseMove
        HoverEnabled = False
    End Sub

End Class
