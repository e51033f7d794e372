' Stands in for the DevExpress WinForms controls: the XtraBars tool and menu bars, built on ToolStrip and MenuStrip.
' When the bar manager's initialisation ends, each bar becomes a strip in the dock control of its side; its items
' become strip items that follow the item's Caption, Glyph and Enabled and raise its ItemClick.
Imports DevExpress.LookAndFeel

Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        Top = DockStyle.Top
    End Enum

    Public Enum BarLinkUserDefines
        None
        PaintStyle
    End Enum

    Public Enum BarItemPaintStyle
        CaptionGlyph
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItem
        Private ReadOnly _links As New List(Of ToolStripItem)
        Private _caption As String
        Private _glyph As Image
        Private _enabled As Boolean = True

        Public Event ItemClick As ItemClickEventHandler

        Public Property Id As Integer
        Public Property Name As String

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                _links.ForEach(Sub(l) l.Text = value)
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return _glyph
            End Get
            Set(value As Image)
                _glyph = value
                _links.ForEach(Sub(l) l.Image = value)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                _links.ForEach(Sub(l) l.Enabled = value)
            End Set
        End Property

        Friend Overridable Function CreateLink(inMenu As Boolean) As ToolStripItem
            Return Attach(If(inMenu, New ToolStripMenuItem(), CType(New ToolStripButton(), ToolStripItem)))
        End Function

        Protected Function Attach(link As ToolStripItem) As ToolStripItem
            link.Text = _caption
            link.Image = _glyph
            link.Enabled = _enabled
            AddHandler link.Click, Sub() RaiseEvent ItemClick(Me, New ItemClickEventArgs())
            _links.Add(link)
            Return link
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarSubItem
        Inherits BarItem

        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)

        Friend Overrides Function CreateLink(inMenu As Boolean) As ToolStripItem
            Dim menu As ToolStripDropDownItem = If(inMenu, New ToolStripMenuItem(), CType(New ToolStripDropDownButton(), ToolStripDropDownItem))
            For Each link In LinksPersistInfo
                menu.DropDownItems.Add(link.Item.CreateLink(True))
            Next
            Return Attach(menu)
        End Function
    End Class

    Public Class LinkPersistInfo
        Friend ReadOnly Item As BarItem

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        ''' <summary>
        ''' These overloads keep only the item. In DevExpress, arguments such as beginGroup and
        ''' visible take effect on the link; here every link is shown, with no group separator.
        ''' </summary>
        Public Sub New(userDefines As BarLinkUserDefines, item As BarItem, paintStyle As BarItemPaintStyle)
            Me.New(item)
        End Sub

        Public Sub New(userDefines As BarLinkUserDefines, beginGroup As Boolean, item As BarItem, visible As Boolean)
            Me.New(item)
        End Sub

        Public Sub New(userDefines As BarLinkUserDefines, item As BarItem, keyTip As String, visible As Boolean, mostRecentlyUsed As Boolean,
                       visibleInMenu As Boolean, width As Integer, glyph As Image, paintStyle As BarItemPaintStyle)
            Me.New(item)
        End Sub
    End Class

    Public Class BarOptions
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Public Property BarName As String
        Public Property Text As String
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public ReadOnly Property OptionsBar As New BarOptions()
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)

        Friend Function CreateStrip(isMainMenu As Boolean) As ToolStrip
            Dim strip As ToolStrip = If(isMainMenu, New MenuStrip(), New ToolStrip())
            strip.Text = Text
            strip.Dock = Windows.Forms.DockStyle.Top
            For Each link In LinksPersistInfo
                strip.Items.Add(link.Item.CreateLink(isMainMenu))
            Next
            Return strip
        End Function
    End Class

    Public Class BarDockControl
        Inherits Panel
    End Class

    Public Class BarProperties
        Public Property AllowLinkLighting As Boolean
    End Class

    Public Class BarAndDockingController
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()
        Public ReadOnly Property PropertiesBar As New BarProperties()

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public Property Controller As BarAndDockingController
        Public Property Form As Control
        Public Property MainMenu As Bar
        Public Property MaxItemId As Integer
        Public Property AllowCustomization As Boolean
        Public Property AllowQuickCustomization As Boolean
        Public Property ShowFullMenus As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Puts each bar as a strip into the dock control of its side, the first row on top.
        ''' A dock control with no side takes top, bottom, left and right in the order it was added, sized to its strips.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim sides = {Windows.Forms.DockStyle.Top, Windows.Forms.DockStyle.Bottom, Windows.Forms.DockStyle.Left, Windows.Forms.DockStyle.Right}
            For i = 0 To DockControls.Count - 1
                Dim dock = DockControls(i)
                Dim sized = dock.Dock = Windows.Forms.DockStyle.None AndAlso i < sides.Length
                If sized Then dock.Dock = sides(i)
                ' Only bars whose BarDockStyle number equals the dock control's DockStyle number
                ' are placed, and DockCol is ignored. DevExpress also docks bars at the bottom,
                ' left and right and orders them by column within a row.
                For Each bar In Bars.Where(Function(b) CInt(b.DockStyle) = CInt(dock.Dock)).OrderByDescending(Function(b) b.DockRow)
                    dock.Controls.Add(bar.CreateStrip(bar Is MainMenu))
                Next
                If sized Then dock.Size = New Size(dock.Controls.Cast(Of Control).Sum(Function(c) c.Width), dock.Controls.Cast(Of Control).Sum(Function(c) c.Height))
            Next
        End Sub
    End Class

End Namespace
