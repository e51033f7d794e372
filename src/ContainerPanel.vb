' Shows a scrolling panel that stacks BaseForm2 children vertically under a header label and draws
' a shared corner image at its bottom-right. Children arrive through a constructor or SetChildren,
' which replace the list and call AttachChildren. AttachChildren lays the children out with
' ResizeControls, adds them to Controls and subscribes to their focus, open/close and escape
' events. Those handlers flip IsActive, re-stack the children below the one that changed and
' forward focus loss through ChildLeft. LoadChildren and RefreshChildren pass loading and value
' refresh down to children that implement IContentPage or IRefreshable.
Imports Interfaces

Public Class ContainerPanel
    Implements IContentPage

    ''' <summary>
    ''' Vertical gap in pixels between stacked children, used by both ResizeControls and
    ''' ShiftFollowing so the two layouts agree.
    ''' </summary>
    Private Const ChildSpacing As Int32 = 2

    ''' <summary>
    ''' Shared by all instances and loaded once by the shared constructor; if loading fails it stays
    ''' Nothing, and Panel_Paint then draws nothing.
    ''' </summary>
    Private Shared ReadOnly CornerImage As Image
    Private children As New List(Of BaseForm2)
    Private Shared ReadOnly CornerImageHeight As Int32
    Private Shared ReadOnly CornerImageWidth As Int32

    Public Event ChildLeft As EventHandler(Of ChildLeftEventArgs)
    Private isLoadingValue As Boolean
    Private restoreOnActivateValue As Boolean
    Private isActiveValue As Boolean
    Private hasLoadedValue As Boolean

    Public Property IsLoading As Boolean Implements IContentPage.IsLoading
        Get
            Return isLoadingValue
        End Get
        Set(Value As Boolean)
            isLoadingValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Exceptions are logged and swallowed so a failed resource load never breaks the type; the
    ''' width and height fields then stay 0.
    ''' </summary>
    Shared Sub New()
        Try
            CornerImage = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 7))
            If CornerImage IsNot Nothing Then
                CornerImageHeight = CornerImage.Height
                CornerImageWidth = CornerImage.Width
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each other constructor chains here through Me.New, so header colours, the paint handler and
    ''' the loading text are in place before any children are attached; errors are logged and
    ''' rethrown.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()
            HeaderLabel.BackColor = AppFlags.HeaderBackColor
            HeaderLabel.ForeColor = AppFlags.HeaderForeColor
            AddHandler Paint, AddressOf Panel_Paint
            AutoScroll = True

            InitLoadingLabel()
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Also implements IContentPage.ApplyLocalization, so calling it again re-translates the
    ''' loading text.
    ''' </summary>
    Private Sub InitLoadingLabel() Implements IContentPage.ApplyLocalization
        LoadingLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1190)
    End Sub

    Private Sub New(caption As String, ParamArray items() As BaseForm2)
        Me.New()

        Try
            Me.HeaderText = caption
            ErrorLogger.Log(Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1189) & caption)
            SetChildren(items)
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Throw
        End Try
    End Sub

    Public Sub New(ParamArray items() As BaseForm2)
        Me.New()

        Try
            ' Replaces the list made by the field initializer; a Nothing array leaves it empty,
            ' and AttachChildren then runs over zero children.
            children = New List(Of BaseForm2)
            If items IsNot Nothing Then
                For Each child As BaseForm2 In items
                    children.Add(child)
                Next
            End If

            AttachChildren()
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Throw
        End Try
    End Sub

    Public Property HeaderText As String
        Get
            Return HeaderLabel.Text
        End Get
        Set(Value As String)
            HeaderLabel.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy, so callers that change the array do not change the panel's children.
    ''' </summary>
    Public ReadOnly Property Elements As BaseForm2()
        Get
            If children IsNot Nothing Then Return children.ToArray
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The loop has no Nothing check, so items must not be Nothing here, unlike in the public
    ''' constructor.
    ''' </summary>
    Public Sub SetChildren(ParamArray items As BaseForm2())
        children = New List(Of BaseForm2)
        For Each child As BaseForm2 In items
            children.Add(child)
        Next

        AttachChildren()
    End Sub

    ''' <summary>
    ''' Stacks children top-down, starting 4 pixels under the header; each child keeps its height,
    ''' takes the full panel width and stretches horizontally. Example: header 20 high, children 100
    ''' and 50 high give Y 24, then 24 + 100 + 2 = 126.
    ''' </summary>
    Private Sub ResizeControls()
        Dim NextLocation As New Point(0, HeaderLabel.Height + 4)
        HeaderLabel.Location = New Point(1, 0)
        HeaderLabel.Width = Width - 1

        If children IsNot Nothing Then
            For Each child As BaseForm2 In children
                child.Location = NextLocation
                NextLocation = New Point(NextLocation.X, NextLocation.Y + child.Size.Height + ChildSpacing)
                child.Size = New Size(Width, child.Size.Height)
                child.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Next
            ' A single open child is docked to fill the whole panel instead of keeping its stacked
            ' height.
            If children.Count = 1 AndAlso children(0).IsOpen Then
                children(0).Dock = DockStyle.Fill
            End If
        End If
    End Sub

    Private Sub AttachChildren()
        ' Layout runs before the children are added to Controls, so each one first appears at its
        ' final place.
        ResizeControls()

        For Each child As BaseForm2 In children
            Controls.Add(child)
        Next

        For Each child As BaseForm2 In children
            AddHandler child.FocusEntered, AddressOf Child_Entered
            AddHandler child.OpenedOrClosed, AddressOf Child_OpenedOrClosed
        Next

        For Each child As BaseForm2 In children
            AddHandler child.FocusLeft, AddressOf Child_Left
            AddHandler child.EscapePressed, AddressOf Child_EscapePressed
        Next
    End Sub

    Private Sub Child_Entered(ByVal sender As Object, ByVal e As EventArgs)
        IsActive = True
        ShiftFollowing(CType(sender, BaseForm2))
    End Sub

    ''' <summary>
    ''' Moves every child after the changed one directly under its predecessor plus ChildSpacing,
    ''' keeping its X; earlier children stay put. List order matters because each new Y uses the
    ''' already moved previous child. Example: predecessor at Y 24 and 130 high puts the next child
    ''' at 156.
    ''' </summary>
    Private Sub ShiftFollowing(ByVal changed As BaseForm2)
        Dim X As Int32
        Dim previous As BaseForm2
        Dim Y As Int32
        For Each child As BaseForm2 In children
            If children.IndexOf(child) > children.IndexOf(changed) Then
                X = child.Location.X
                previous = children(children.IndexOf(child) - 1)
                Y = previous.Location.Y + previous.Size.Height
                child.Location = New Point(X, Y + ChildSpacing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' When RestoreOnActivate is set, every closed child is opened before re-stacking, so the new
    ''' positions use the opened heights.
    ''' </summary>
    Private Sub Child_OpenedOrClosed(ByVal sender As Object, ByVal e As EventArgs)
        IsActive = True
        If RestoreOnActivate Then
            OpenClosedChildren()
        End If
        ShiftFollowing(CType(sender, BaseForm2))
    End Sub

    ''' <summary>
    ''' Forwards the loss with the original child as sender, then clears IsActive and asks every
    ''' child to redraw.
    ''' </summary>
    Private Sub Child_Left(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ChildLeft(sender, New ChildLeftEventArgs())
        IsActive = False
        For Each child As BaseForm2 In children
            child.Redraw()
        Next
    End Sub

    Private Sub Child_EscapePressed(ByVal sender As Object, ByVal e As EventArgs)
        IsActive = False
    End Sub

    Private Property RestoreOnActivate As Boolean
        Get
            Return restoreOnActivateValue
        End Get
        Set(Value As Boolean)
            restoreOnActivateValue = Value
        End Set
    End Property

    Private Sub OpenClosedChildren()
        For Each child As BaseForm2 In children
            If Not child.IsOpen Then
                child.Open()
            End If
        Next
    End Sub

    Public Property IsActive As Boolean
        Get
            Return isActiveValue
        End Get
        Set(Value As Boolean)
            isActiveValue = Value
        End Set
    End Property

    Private Sub Panel_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Panel_Resize(ByVal sender As Object, ByVal e As EventArgs)
        HeaderLabel.Size = New Size(Width, HeaderLabel.Height)
    End Sub

    ''' <summary>
    ''' Aligns the image's bottom-right corner with the panel's: a 200x150 panel and a 16x16 image
    ''' draw at (184, 134).
    ''' </summary>
    Private Sub Panel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        If CornerImage Is Nothing Then Return
        e.Graphics.DrawImage(CornerImage, Width - CornerImageWidth, Height - CornerImageHeight)
    End Sub

    Public Property HasLoaded As Boolean
        Get
            Return hasLoadedValue
        End Get
        Set(Value As Boolean)
            hasLoadedValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing once HasLoaded is set. Children implementing IContentPage that are not already
    ''' flagged IsLoading get LoadContent and are then flagged, so repeat calls skip them; other
    ''' children are ignored.
    ''' </summary>
    Public Overridable Sub LoadChildren() Implements IContentPage.LoadContent
        If HasLoaded Then Return

        Dim page As IContentPage
        For Each child As BaseForm2 In children
            page = TryCast(child, IContentPage)
            If page IsNot Nothing AndAlso Not page.IsLoading Then
                page.LoadContent()
                page.IsLoading = True
            End If
        Next

        HasLoaded = True
    End Sub

    Public Sub RefreshChildren()
        For Each child As BaseForm2 In children
            RefreshTree(child)
        Next
    End Sub

    ''' <summary>
    ''' Depth-first walk over target and all of its descendant controls, calling RefreshValue on
    ''' each one that implements IRefreshable, parent before children.
    ''' </summary>
    Private Shared Sub RefreshTree(target As Control)
        Dim refreshable As IRefreshable = TryCast(target, IRefreshable)
        If refreshable IsNot Nothing Then
            refreshable.RefreshValue()
        End If

        For Each c As Control In target.Controls
            RefreshTree(c)
        Next
    End Sub

End Class
