' Stands in for the DevExpress WinForms controls: the XtraEditors editors, look-and-feel and appearance settings,
' each editor built on the Windows Forms control that does the same work.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.LookAndFeel

    ''' <summary>
    ''' SkinName and UseDefaultLookAndFeel are only stored and nothing here reads them, so no skin
    ''' is painted, unlike DevExpress, where setting a skin changes how the controls are drawn.
    ''' </summary>
    Public Class UserLookAndFeel
        Public Property SkinName As String
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()
    End Class

End Namespace

Namespace DevExpress.Utils

    Public Enum HorzAlignment
        [Default]
        Center
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Private ReadOnly _owner As Control
        Private _align As HorzAlignment

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property HAlignment As HorzAlignment
            Get
                Return _align
            End Get
            Set(value As HorzAlignment)
                _align = value
                ' Only Center is passed on, and only to a TextBox owner. Setting Default
                ' afterwards leaves the TextBox centred, and other editors never change their
                ' alignment, unlike DevExpress, which draws the text with the chosen alignment.
                If TypeOf _owner Is TextBox AndAlso value = HorzAlignment.Center Then DirectCast(_owner, TextBox).TextAlign = HorizontalAlignment.Center
            End Set
        End Property
    End Class

    ''' <summary>Colours and font of a part; with an owner that takes them, each value set goes straight to the owner control.</summary>
    Public Class AppearanceObject
        Private ReadOnly _owner As Control
        Private ReadOnly _apply As Boolean
        Private _fore, _back As Color
        Private _font As Font

        Public Sub New(Optional owner As Control = Nothing, Optional apply As Boolean = True)
            _owner = owner
            _apply = apply
            TextOptions = New TextOptions(owner)
        End Sub

        Public ReadOnly Property Options As New AppearanceOptions()
        Public ReadOnly Property TextOptions As TextOptions
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property GradientMode As Drawing2D.LinearGradientMode

        Public Property ForeColor As Color
            Get
                Return _fore
            End Get
            Set(value As Color)
                _fore = value
                If _owner Is Nothing Then Return
                If _apply Then _owner.ForeColor = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _back
            End Get
            Set(value As Color)
                _back = value
                If _owner Is Nothing Then Return
                If _apply Then _owner.BackColor = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                If _owner Is Nothing Then Return
                If _apply Then _owner.Font = value
                _owner.Invalidate()
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
    End Enum

    Public Class EditorButton
    End Class

    Public Class RadioGroupItem
        Private _description As String
        Friend Button As New RadioButton()

        Public Sub New(value As Object, description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Property Value As Object

        Public Property Description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = value
                Button.Text = value
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>The settings (Properties) of an editor; they act on the editor they belong to.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize

        Protected ReadOnly Owner As Control

        Public Sub New()
            Me.New(Nothing)
        End Sub

        Friend Sub New(owner As Control)
            Me.Owner = owner
            Appearance = New AppearanceObject(owner)
        End Sub

        Public Property Name As String
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()
        Public Property BorderStyle As BorderStyles

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Friend Sub New(owner As TextBox)
            MyBase.New(owner)
        End Sub

        Public Property [ReadOnly] As Boolean
            Get
                Return DirectCast(Owner, TextBox).ReadOnly
            End Get
            Set(value As Boolean)
                DirectCast(Owner, TextBox).ReadOnly = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Friend Sub New(owner As TextBox)
            MyBase.New(owner)
        End Sub

        ''' <summary>
        ''' Buttons added here are never read, so ButtonEdit always shows its single "..." button,
        ''' unlike DevExpress, which shows the buttons of this collection.
        ''' </summary>
        Public ReadOnly Property Buttons As New List(Of EditorButton)
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Friend Sub New(owner As CheckBox)
            MyBase.New(owner)
        End Sub

        Public Property Caption As String
            Get
                Return Owner.Text
            End Get
            Set(value As String)
                Owner.Text = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Friend Sub New(owner As XtraEditors.RadioGroup)
            MyBase.New(owner)
            Items = New RadioGroupItemCollection(owner)
        End Sub

        Public ReadOnly Property Items As RadioGroupItemCollection
    End Class

    Public Class RadioGroupItemCollection
        Inherits ObjectModel.Collection(Of RadioGroupItem)

        Private ReadOnly _owner As XtraEditors.RadioGroup

        Friend Sub New(owner As XtraEditors.RadioGroup)
            _owner = owner
        End Sub

        Public Sub AddRange(items As RadioGroupItem())
            For Each one In items
                Add(one)
            Next
        End Sub

        ''' <summary>
        ''' Only insertion is handled, so removing or clearing items leaves their radio buttons on
        ''' the group, unlike DevExpress, where the group shows exactly its items.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As RadioGroupItem)
            MyBase.InsertItem(index, item)
            _owner.Controls.Add(item.Button)
            item.Button.Checked = Equals(item.Value, _owner.EditValue)
            _owner.PerformLayout()
        End Sub
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()
    End Class

    Public Class SimpleButton
        Inherits Button

        Private ReadOnly _tips As New ToolTip()

        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub

        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()

        Public Property ToolTip As String
            Get
                Return _tips.GetToolTip(Me)
            End Get
            Set(value As String)
                _tips.SetToolTip(Me, value)
            End Set
        End Property
    End Class

    Public Class LabelControl
        Inherits Label
    End Class

    Public Class TextEdit
        Inherits TextBox

        Public Sub New()
            Properties = New RepositoryItemTextEdit(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemTextEdit
    End Class

    ''' <summary>A text box with a button at its right edge; pressing the button raises the editor's Click.</summary>
    Public Class ButtonEdit
        Inherits Panel

        Private ReadOnly _box As New TextBox With {.Dock = DockStyle.Fill}

        Public Sub New()
            Properties = New RepositoryItemButtonEdit(_box)
            Dim button As New Button With {.Dock = DockStyle.Right, .Width = 24}
            ' Only the button's click reaches the editor's Click, because clicks in the text part
            ' go to the inner TextBox. DevExpress reports a press of an editor button through
            ' ButtonClick.
            AddHandler button.Click, Sub() OnClick(EventArgs.Empty)
            AddHandler button.Paint, Sub(sender, e) TextRenderer.DrawText(e.Graphics, "...", Font, button.ClientRectangle, ForeColor,
                                                                          TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Controls.Add(_box)
            Controls.Add(button)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemButtonEdit

        Public Overrides Property Text As String
            Get
                Return _box.Text
            End Get
            Set(value As String)
                _box.Text = value
            End Set
        End Property

        Public Shadows Function Focus() As Boolean
            Return _box.Focus()
        End Function
    End Class

    Public Class CheckEdit
        Inherits CheckBox

        Public Sub New()
            Properties = New RepositoryItemCheckEdit(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemCheckEdit
        Public Property AutoSizeInLayoutControl As Boolean
    End Class

    ''' <summary>A panel with a caption bar; the caption is drawn with AppearanceCaption, the children sit below it.</summary>
    Public Class GroupControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub New()
            Appearance = New AppearanceObject(Me)
            AppearanceCaption = New AppearanceObject(Me, False)
            ResizeRedraw = True
        End Sub

        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property AppearanceCaption As AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return If(AppearanceCaption.Font, Font).Height + 8
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(2, CaptionHeight, Math.Max(0, Width - 4), Math.Max(0, Height - CaptionHeight - 2))
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, 0, 0, Width, CaptionHeight)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Dim color = If(AppearanceCaption.ForeColor.IsEmpty, ForeColor, AppearanceCaption.ForeColor)
            TextRenderer.DrawText(e.Graphics, Text, If(AppearanceCaption.Font, Font), New Rectangle(6, 0, Width - 12, CaptionHeight), color,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        ''' <summary>
        ''' This repository item has no owner control, so values set on its Appearance are stored
        ''' without reaching the picture box, unlike DevExpress, where they colour the editor.
        ''' </summary>
        Public ReadOnly Property Properties As New RepositoryItemPictureEdit()
    End Class

    ''' <summary>Radio buttons, one per item of Properties.Items, stacked from top to bottom.</summary>
    Public Class RadioGroup
        Inherits Panel

        Private _value As Object

        Public Sub New()
            Properties = New RepositoryItemRadioGroup(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemRadioGroup

        Public Property SelectedIndex As Integer
            Get
                For i = 0 To Properties.Items.Count - 1
                    If Properties.Items(i).Button.Checked Then Return i
                Next
                Return -1
            End Get
            Set(value As Integer)
                For i = 0 To Properties.Items.Count - 1
                    Properties.Items(i).Button.Checked = (i = value)
                Next
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Dim i = SelectedIndex
                Return If(i < 0, _value, Properties.Items(i).Value)
            End Get
            Set(value As Object)
                _value = value
                For Each item In Properties.Items
                    item.Button.Checked = Equals(item.Value, value)
                Next
            End Set
        End Property

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim n = Properties.Items.Count
            For i = 0 To n - 1
                Properties.Items(i).Button.SetBounds(4, i * Height \ n, Width - 8, Height \ n)
            Next
        End Sub
    End Class

    Public Class ProgressBarControl
        Inherits ProgressBar

        Public Property Position As Integer
            Get
                Return Value
            End Get
            Set(value As Integer)
                Me.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property
    End Class

End Namespace
