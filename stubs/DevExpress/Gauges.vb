' Stands in for the DevExpress WinForms controls: the XtraGauges gauges, as a plain renderer.
' GaugeControl draws each scale of its gauges from the Value it is given: a linear scale as a vertical bar, an arc scale
' as an arc from StartAngle to EndAngle, each with the number below it; setting a Value redraws the control.
' The layers, needles, levels, labels and state indicators keep what the designer sets.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGauges.Base
Imports DevExpress.XtraGauges.Core.Base
Imports DevExpress.XtraGauges.Core.Drawing
Imports DevExpress.XtraGauges.Core.Model

Namespace DevExpress.XtraGauges.Core.Base

    Public Structure PointF2D
        Public X, Y As Single

        Public Sub New(x As Single, y As Single)
            Me.X = x
            Me.Y = y
        End Sub
    End Structure

End Namespace

Namespace DevExpress.XtraGauges.Core.Drawing

    Public Class SolidBrushObject
        Friend ReadOnly Color As Color

        Public Sub New(color As String)
            ' Color.FromName knows only named colours, and any other text gives a colour whose
            ' components are all zero. DevExpress reads its own brush description format here.
            Me.Color = System.Drawing.Color.FromName(color)
        End Sub
    End Class

    Public Class OpacityShader
        Public Sub New(opacity As String)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Core.Model

    Public Enum BackgroundLayerShapeType
        [Default]
    End Enum

    Public Enum EffectLayerShapeType
        [Default]
    End Enum

    Public Enum NeedleShapeType
        [Default]
    End Enum

    Public Enum LevelShapeSetType
        [Default]
    End Enum

    Public Enum StateIndicatorShapeType
        [Default]
    End Enum

    Public Enum TickmarkShapeType
        [Default]
    End Enum

    Public Enum LabelOrientation
        [Default]
    End Enum

    Public Interface IIndicatorState
    End Interface

    Public Interface ILabel
    End Interface

    Public Class ScaleIndicatorState
        Implements IIndicatorState

        Public Property Name As String
        Public Property ShapeType As StateIndicatorShapeType
        Public Property StartValue As Single
        Public Property IntervalLength As Single
    End Class

    Public Class TextAppearance
        Public Property Font As Font
        Public Property TextBrush As SolidBrushObject
    End Class

    Public Class ScaleLabel
        Implements ILabel

        Public Property Name As String
        Public Property Text As String
        Public Property FormatString As String
        Public Property Position As PointF2D
        Public Property Size As SizeF
        Public Property TextOrientation As LabelOrientation
        Public ReadOnly Property AppearanceText As New TextAppearance()
    End Class

    Public Class Tickmark
        Public Property FormatString As String
        Public Property ShapeOffset As Single
        Public Property ShapeType As TickmarkShapeType
        Public Property ShowText As Boolean = True
        Public Property ShowTick As Boolean = True
        Public Property TextOffset As Single
        Public Property TextOrientation As LabelOrientation
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Base

    Public Interface IGauge
    End Interface

    Public Class GaugeElement
        Implements ISupportInitialize

        Public Property Name As String
        Public Property ZOrder As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public MustInherit Class GaugeBase
        Inherits GaugeElement
        Implements IGauge

        Public Property Bounds As Rectangle

        Friend MustOverride Sub Draw(g As Graphics, owner As Control)
    End Class

    ''' <summary>A scale: its Value between MinValue and MaxValue; setting Value redraws the control that showed it.</summary>
    Public Class ScaleBase
        Inherits GaugeElement

        Private _value As Single
        Private _owner As Control

        Public Property MinValue As Single
        Public Property MaxValue As Single = 100
        Public Property MajorTickCount As Integer
        Public Property MinorTickCount As Integer
        Public ReadOnly Property MajorTickmark As New Tickmark()
        Public ReadOnly Property MinorTickmark As New Tickmark()
        Public ReadOnly Property AppearanceTickmarkText As New TextAppearance()

        Public Property Value As Single
            Get
                Return _value
            End Get
            Set(value As Single)
                _value = value
                If _owner IsNot Nothing Then _owner.Invalidate()
            End Set
        End Property

        Friend Function Fraction() As Single
            If MaxValue <= MinValue Then Return 0
            Return Math.Max(0, Math.Min(1, (_value - MinValue) / (MaxValue - MinValue)))
        End Function

        Friend Sub DrawNumber(g As Graphics, owner As Control, area As Rectangle)
            _owner = owner
            Dim color = If(AppearanceTickmarkText.TextBrush Is Nothing, owner.ForeColor, AppearanceTickmarkText.TextBrush.Color)
            TextRenderer.DrawText(g, _value.ToString("0.#"), If(AppearanceTickmarkText.Font, owner.Font), area, color, TextFormatFlags.HorizontalCenter)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win

    Public Class GaugeControl
        Inherits Control

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Gauges As New List(Of IGauge)
        ''' <summary>
        ''' AutoLayout is only stored, so each gauge is drawn in the Bounds it was given and one
        ''' left with empty Bounds shows nothing. DevExpress instead lays the gauges out over the
        ''' control when AutoLayout is on.
        ''' </summary>
        Public Property AutoLayout As Boolean = True
        Public Property BorderStyle As BorderStyles

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For Each gauge In Gauges.OfType(Of GaugeBase)()
                gauge.Draw(e.Graphics, Me)
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Circular

    Public Class ArcScaleComponent
        Inherits ScaleBase

        Public Property Center As PointF2D
        Public Property StartAngle As Single
        Public Property EndAngle As Single
        Public Property RadiusX As Single
        Public Property RadiusY As Single
    End Class

    Public Class ArcScaleBackgroundLayerComponent
        Inherits GaugeElement

        Public Property ArcScale As ArcScaleComponent
        Public Property ScaleCenterPos As PointF2D
        Public Property ShapeType As BackgroundLayerShapeType
        Public Property Size As SizeF
    End Class

    Public Class ArcScaleEffectLayerComponent
        Inherits GaugeElement

        Public Property ArcScale As ArcScaleComponent
        Public Property ScaleCenterPos As PointF2D
        Public Property Shader As OpacityShader
        Public Property ShapeType As EffectLayerShapeType
        Public Property Size As SizeF
    End Class

    Public Class ArcScaleNeedleComponent
        Inherits GaugeElement

        Public Property ArcScale As ArcScaleComponent
        Public Property ShapeType As NeedleShapeType
        Public Property StartOffset As Single
        Public Property EndOffset As Single
    End Class

    Public Class CircularGauge
        Inherits GaugeBase

        Public ReadOnly Property Scales As New List(Of ArcScaleComponent)
        Public ReadOnly Property BackgroundLayers As New List(Of ArcScaleBackgroundLayerComponent)
        Public ReadOnly Property EffectLayers As New List(Of ArcScaleEffectLayerComponent)
        Public ReadOnly Property Needles As New List(Of ArcScaleNeedleComponent)

        ''' <summary>
        ''' Only each scale's angles and Value are used: the arc fills Bounds less 12 pixels on each
        ''' side and ignores Center and the radii. Needles, layers and tick marks are not drawn,
        ''' unlike DevExpress.
        ''' </summary>
        Friend Overrides Sub Draw(g As Graphics, owner As Control)
            Dim arc = Rectangle.Inflate(Bounds, -12, -12)
            For Each scale In Scales
                Dim sweep = scale.EndAngle - scale.StartAngle
                Using track As New Pen(Color.Gainsboro, 10), level As New Pen(Color.SteelBlue, 10)
                    g.DrawArc(track, arc, scale.StartAngle, sweep)
                    If scale.Fraction() > 0 Then g.DrawArc(level, arc, scale.StartAngle, sweep * scale.Fraction())
                End Using
                scale.DrawNumber(g, owner, New Rectangle(Bounds.X, Bounds.Y + Bounds.Height \ 2 - 10, Bounds.Width, 24))
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Linear

    Public Class LinearScaleComponent
        Inherits ScaleBase

        Public Property StartPoint As PointF2D
        Public Property EndPoint As PointF2D
        Public ReadOnly Property Labels As New List(Of ILabel)
    End Class

    Public Class LinearScaleBackgroundLayerComponent
        Inherits GaugeElement

        Public Property LinearScale As LinearScaleComponent
        Public Property ScaleStartPos As PointF2D
        Public Property ScaleEndPos As PointF2D
        Public Property ShapeType As BackgroundLayerShapeType
    End Class

    Public Class LinearScaleLevelComponent
        Inherits GaugeElement

        Public Property LinearScale As LinearScaleComponent
        Public Property ShapeType As LevelShapeSetType
    End Class

    Public Class LinearScaleStateIndicatorComponent
        Inherits GaugeElement

        Public Property IndicatorScale As LinearScaleComponent
        Public Property Center As PointF2D
        Public Property Size As SizeF
        Public ReadOnly Property States As New List(Of IIndicatorState)
    End Class

    Public Class LinearGauge
        Inherits GaugeBase

        Public ReadOnly Property Scales As New List(Of LinearScaleComponent)
        Public ReadOnly Property BackgroundLayers As New List(Of LinearScaleBackgroundLayerComponent)
        Public ReadOnly Property Levels As New List(Of LinearScaleLevelComponent)
        Public ReadOnly Property Indicators As New List(Of LinearScaleStateIndicatorComponent)

        ''' <summary>Draws the scales side by side, each a bar filled from the bottom up to its Value.</summary>
        Friend Overrides Sub Draw(g As Graphics, owner As Control)
            ' Scales sit in equal slots across Bounds and are always drawn as vertical bars,
            ' ignoring StartPoint, EndPoint, labels, levels and state indicators, unlike
            ' DevExpress. For example, 3 scales in a gauge 100 pixels wide get slots of 33 pixels
            ' each.
            Dim width = Bounds.Width \ Math.Max(1, Scales.Count)
            For i = 0 To Scales.Count - 1
                Dim slot As New Rectangle(Bounds.X + i * width, Bounds.Y, width, Bounds.Height)
                Dim bar As New Rectangle(slot.X + slot.Width \ 2 - 6, slot.Y + 4, 12, slot.Height - 28)
                Dim level = CInt(bar.Height * Scales(i).Fraction())
                g.FillRectangle(Brushes.Gainsboro, bar)
                g.FillRectangle(Brushes.SteelBlue, bar.X, bar.Bottom - level, bar.Width, level)
                g.DrawRectangle(Pens.Gray, bar)
                Scales(i).DrawNumber(g, owner, New Rectangle(slot.X, bar.Bottom + 4, slot.Width, 20))
            Next
        End Sub
    End Class

End Namespace
