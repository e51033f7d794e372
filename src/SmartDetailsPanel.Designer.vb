Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGauges.Win
Imports DevExpress.XtraGauges.Win.Gauges.Circular
Imports DevExpress.XtraGauges.Win.Gauges.Linear

Partial Class SmartDetailsPanel

	Protected Overrides Sub Dispose(disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	''' <summary>
	''' Конструктор формы
	''' </summary>
	Private Sub InitializeComponent()
		Dim scaleLabel1 As New DevExpress.XtraGauges.Core.Model.ScaleLabel()
		Dim indicatorState1 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState2 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState3 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState4 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState5 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState6 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState7 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState8 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState9 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState10 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState11 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState12 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState13 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState14 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState15 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState16 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState17 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState18 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState19 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Dim indicatorState20 As New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
		Me.performanceGauge = New DevExpress.XtraGauges.Win.GaugeControl()
		Me.lCurrentPerformance = New System.Windows.Forms.Label()
		Me.temperatureCaption = New System.Windows.Forms.Label()
		Me.reliabilityCaption = New System.Windows.Forms.Label()
		Me.lblTemperature = New System.Windows.Forms.Label()
		Me.circularGauge1 = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge()
		Me.arcScaleBackgroundLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
		Me.arcScaleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent()
		Me.arcScaleBackgroundLayerComponent2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
		Me.arcScaleEffectLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleEffectLayerComponent()
		Me.arcScaleNeedleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent()
		Me.lblHDDName = New System.Windows.Forms.Label()
		Me.reliabilityGauge = New DevExpress.XtraGauges.Win.GaugeControl()
		Me.linearGauge1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge()
		Me.linearScaleBackgroundLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent()
		Me.linearScaleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
		Me.linearScaleStateIndicatorComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent2 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent3 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent4 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent5 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent6 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent7 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent8 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent9 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.linearScaleStateIndicatorComponent10 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
		Me.tempreratureGauge = New DevExpress.XtraGauges.Win.GaugeControl()
		Me.linearGauge2 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge()
		Me.linearScaleBackgroundLayerComponent2 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent()
		Me.linearScaleComponent2 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
		Me.linearScaleLevelComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent()
		Me.linearScaleComponent3 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
		Me.txtHDDVolumeName = New System.Windows.Forms.TextBox()
		Me.lblHDDModel = New System.Windows.Forms.Label()
		Me.lblHDDCapacity = New System.Windows.Forms.Label()
		Me.txtHDDModel = New System.Windows.Forms.TextBox()
		Me.lblHDDFirmware = New System.Windows.Forms.Label()
		Me.txtHDDCapacity = New System.Windows.Forms.TextBox()
		Me.lblHDDTransferMode = New System.Windows.Forms.Label()
		Me.txtHDDFirmware = New System.Windows.Forms.TextBox()
		Me.lblHDDSerial = New System.Windows.Forms.Label()
		Me.txtHDDSerial = New System.Windows.Forms.TextBox()
		Me.lblHDDAtaVersion = New System.Windows.Forms.Label()
		Me.txtHDDTransferMode = New System.Windows.Forms.TextBox()
		Me.lblHDDBuffer = New System.Windows.Forms.Label()
		Me.txtHDDLetters = New System.Windows.Forms.TextBox()
		Me.lblHDDLetters = New System.Windows.Forms.Label()
		Me.txtHDDAtaVersion = New System.Windows.Forms.TextBox()
		Me.lblSmartTime = New System.Windows.Forms.Label()
		Me.txtSmartTime = New System.Windows.Forms.TextBox()
		Me.lblHDDWorkTime = New System.Windows.Forms.Label()
		Me.txtHDDBuffer = New System.Windows.Forms.TextBox()
		Me.lblHDDOptions = New System.Windows.Forms.Label()
		Me.txtHDDWorkTime = New System.Windows.Forms.TextBox()
		Me.lblNoData = New System.Windows.Forms.Label()
		Me.txtHDDOptions = New System.Windows.Forms.TextBox()
		Me.grdSmart = New DevExpress.XtraGrid.GridControl()
		Me.grdSmartView = New DevExpress.XtraGrid.Views.Grid.GridView()
		Me.colId = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.colAttrName = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.colAttrCurrentValue = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.colAttrWorstValue = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.colAttrThreshold = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.colAttrId = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.colCopy = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.lbGraphsError = New System.Windows.Forms.Label()
		Me.lblAtributeDescription = New System.Windows.Forms.Label()
		Me.lblSmartTemp = New System.Windows.Forms.Label()
		Me.lCurrentReliability = New System.Windows.Forms.Label()
		Me.performanceGauge.SuspendLayout()
		CType(Me.circularGauge1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arcScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arcScaleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arcScaleBackgroundLayerComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arcScaleEffectLayerComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arcScaleNeedleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearGauge1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleStateIndicatorComponent10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearGauge2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleBackgroundLayerComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleLevelComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.linearScaleComponent3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdSmart, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdSmartView, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'controlHeader
		'
		Me.controlHeader.Location = New System.Drawing.Point(0, 0)
		Me.controlHeader.Size = New System.Drawing.Size(856, 18)
		'
		'performanceGauge
		'
		Me.performanceGauge.BackColor = System.Drawing.Color.Transparent
		Me.performanceGauge.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.performanceGauge.Controls.Add(Me.lCurrentPerformance)
		Me.performanceGauge.Controls.Add(Me.temperatureCaption)
		Me.performanceGauge.Controls.Add(Me.reliabilityCaption)
		Me.performanceGauge.Controls.Add(Me.lblTemperature)
		Me.performanceGauge.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.circularGauge1})
		Me.performanceGauge.Location = New System.Drawing.Point(1, 9)
		Me.performanceGauge.Name = "tempGauge"
		Me.performanceGauge.Size = New System.Drawing.Size(260, 260)
		Me.performanceGauge.TabIndex = 6
		'
		'lCurrentPerformance
		'
		Me.lCurrentPerformance.Location = New System.Drawing.Point(101, 183)
		Me.lCurrentPerformance.Name = "lCurrentPerformance"
		Me.lCurrentPerformance.Size = New System.Drawing.Size(67, 17)
		Me.lCurrentPerformance.TabIndex = 39
		Me.lCurrentPerformance.Text = "30°C / 86°F"
		Me.lCurrentPerformance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'temperatureCaption
		'
		Me.temperatureCaption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.temperatureCaption.Location = New System.Drawing.Point(161, 199)
		Me.temperatureCaption.Name = "lsReliabilityText"
		Me.temperatureCaption.Size = New System.Drawing.Size(91, 13)
		Me.temperatureCaption.TabIndex = 10
		Me.temperatureCaption.Text = "Reliability"
		Me.temperatureCaption.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'reliabilityCaption
		'
		Me.reliabilityCaption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.reliabilityCaption.Location = New System.Drawing.Point(20, 199)
		Me.reliabilityCaption.Name = "lsTempText"
		Me.reliabilityCaption.Size = New System.Drawing.Size(74, 13)
		Me.reliabilityCaption.TabIndex = 9
		Me.reliabilityCaption.Text = "Temperature"
		Me.reliabilityCaption.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblTemperature
		'
		Me.lblTemperature.AutoSize = True
		Me.lblTemperature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTemperature.Location = New System.Drawing.Point(95, 59)
		Me.lblTemperature.Name = "lblTemperature"
		Me.lblTemperature.Size = New System.Drawing.Size(67, 13)
		Me.lblTemperature.TabIndex = 8
		Me.lblTemperature.Text = "Temperature"
		'
		'circularGauge1
		'
		Me.circularGauge1.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent() {Me.arcScaleBackgroundLayerComponent1, Me.arcScaleBackgroundLayerComponent2})
		Me.circularGauge1.Bounds = New System.Drawing.Rectangle(6, 6, 248, 248)
		Me.circularGauge1.EffectLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleEffectLayerComponent() {Me.arcScaleEffectLayerComponent1})
		Me.circularGauge1.Name = "circularGauge1"
		Me.circularGauge1.Needles.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent() {Me.arcScaleNeedleComponent1})
		Me.circularGauge1.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent() {Me.arcScaleComponent1})
		'
		'arcScaleBackgroundLayerComponent1
		'
		Me.arcScaleBackgroundLayerComponent1.ArcScale = Me.arcScaleComponent1
		Me.arcScaleBackgroundLayerComponent1.Name = "backLayer1"
		Me.arcScaleBackgroundLayerComponent1.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 1.85!)
		Me.arcScaleBackgroundLayerComponent1.ShapeType = CType(135, DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType)
		Me.arcScaleBackgroundLayerComponent1.Size = New System.Drawing.SizeF(240.0!, 98.0!)
		Me.arcScaleBackgroundLayerComponent1.ZOrder = 1000
		'
		'arcScaleComponent1
		'
		Me.arcScaleComponent1.AppearanceTickmarkText.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
		Me.arcScaleComponent1.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(125.0!, 250.0!)
		Me.arcScaleComponent1.EndAngle = -49.0!
		Me.arcScaleComponent1.MajorTickCount = 7
		Me.arcScaleComponent1.MajorTickmark.FormatString = "{0:F0}"
		Me.arcScaleComponent1.MajorTickmark.ShapeType = CType(33, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.arcScaleComponent1.MajorTickmark.TextOffset = 23.0!
		Me.arcScaleComponent1.MajorTickmark.TextOrientation = CType(3, DevExpress.XtraGauges.Core.Model.LabelOrientation)
		Me.arcScaleComponent1.MaxValue = 100.0!
		Me.arcScaleComponent1.MinorTickmark.ShapeType = CType(32, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.arcScaleComponent1.Name = "scale1"
		Me.arcScaleComponent1.RadiusX = 140.0!
		Me.arcScaleComponent1.RadiusY = 140.0!
		Me.arcScaleComponent1.StartAngle = -131.0!
		Me.arcScaleComponent1.Value = 50.0!
		'
		'arcScaleBackgroundLayerComponent2
		'
		Me.arcScaleBackgroundLayerComponent2.ArcScale = Me.arcScaleComponent1
		Me.arcScaleBackgroundLayerComponent2.Name = "backLayer2"
		Me.arcScaleBackgroundLayerComponent2.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 1.76!)
		Me.arcScaleBackgroundLayerComponent2.ShapeType = CType(136, DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType)
		Me.arcScaleBackgroundLayerComponent2.Size = New System.Drawing.SizeF(250.0!, 106.0!)
		Me.arcScaleBackgroundLayerComponent2.ZOrder = -500
		'
		'arcScaleEffectLayerComponent1
		'
		Me.arcScaleEffectLayerComponent1.ArcScale = Me.arcScaleComponent1
		Me.arcScaleEffectLayerComponent1.Name = "effectLayer1"
		Me.arcScaleEffectLayerComponent1.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 2.6!)
		Me.arcScaleEffectLayerComponent1.Shader = New DevExpress.XtraGauges.Core.Drawing.OpacityShader("90")
		Me.arcScaleEffectLayerComponent1.ShapeType = CType(20, DevExpress.XtraGauges.Core.Model.EffectLayerShapeType)
		Me.arcScaleEffectLayerComponent1.Size = New System.Drawing.SizeF(236.0!, 70.0!)
		Me.arcScaleEffectLayerComponent1.ZOrder = -1000
		'
		'arcScaleNeedleComponent1
		'
		Me.arcScaleNeedleComponent1.ArcScale = Me.arcScaleComponent1
		Me.arcScaleNeedleComponent1.EndOffset = -10.0!
		Me.arcScaleNeedleComponent1.Name = "needle1"
		Me.arcScaleNeedleComponent1.ShapeType = CType(37, DevExpress.XtraGauges.Core.Model.NeedleShapeType)
		Me.arcScaleNeedleComponent1.StartOffset = 110.0!
		Me.arcScaleNeedleComponent1.ZOrder = -50
		'
		'lblHDDName
		'
		Me.lblHDDName.AutoSize = True
		Me.lblHDDName.Font = New System.Drawing.Font("Verdana", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblHDDName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHDDName.Location = New System.Drawing.Point(4, 19)
		Me.lblHDDName.Name = "lblHDDName"
		Me.lblHDDName.Size = New System.Drawing.Size(332, 33)
		Me.lblHDDName.TabIndex = 7
		Me.lblHDDName.Text = "Samsung SV0412H 40 GB"
		'
		'reliabilityGauge
		'
		Me.reliabilityGauge.BackColor = System.Drawing.Color.Transparent
		Me.reliabilityGauge.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.reliabilityGauge.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.linearGauge1})
		Me.reliabilityGauge.Location = New System.Drawing.Point(6, 220)
		Me.reliabilityGauge.Name = "reliabilityGauge"
		Me.reliabilityGauge.Size = New System.Drawing.Size(102, 148)
		Me.reliabilityGauge.TabIndex = 8
		'
		'linearGauge1
		'
		Me.linearGauge1.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent() {Me.linearScaleBackgroundLayerComponent1})
		Me.linearGauge1.Bounds = New System.Drawing.Rectangle(6, 6, 90, 136)
		Me.linearGauge1.Indicators.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent() {Me.linearScaleStateIndicatorComponent1, Me.linearScaleStateIndicatorComponent2, Me.linearScaleStateIndicatorComponent3, Me.linearScaleStateIndicatorComponent4, Me.linearScaleStateIndicatorComponent5, Me.linearScaleStateIndicatorComponent6, Me.linearScaleStateIndicatorComponent7, Me.linearScaleStateIndicatorComponent8, Me.linearScaleStateIndicatorComponent9, Me.linearScaleStateIndicatorComponent10})
		Me.linearGauge1.Name = "linearScaleGaugeRel"
		Me.linearGauge1.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent() {Me.linearScaleComponent1})
		'
		'linearScaleBackgroundLayerComponent1
		'
		Me.linearScaleBackgroundLayerComponent1.LinearScale = Me.linearScaleComponent1
		Me.linearScaleBackgroundLayerComponent1.Name = "mainLayer"
		Me.linearScaleBackgroundLayerComponent1.ScaleEndPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 0.1!)
		Me.linearScaleBackgroundLayerComponent1.ScaleStartPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 0.9!)
		Me.linearScaleBackgroundLayerComponent1.ShapeType = CType(12, DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType)
		Me.linearScaleBackgroundLayerComponent1.ZOrder = 1000
		'
		'linearScaleComponent1
		'
		Me.linearScaleComponent1.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Black")
		Me.linearScaleComponent1.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 225.0!)
		scaleLabel1.AppearanceText.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
		scaleLabel1.AppearanceText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Black")
		scaleLabel1.FormatString = "{0}%"
		scaleLabel1.Name = "label1"
		scaleLabel1.Position = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 125.0!)
		scaleLabel1.Size = New System.Drawing.SizeF(100.0!, 30.0!)
		scaleLabel1.Text = ""
		scaleLabel1.TextOrientation = CType(3, DevExpress.XtraGauges.Core.Model.LabelOrientation)
		Me.linearScaleComponent1.Labels.AddRange(New DevExpress.XtraGauges.Core.Model.ILabel() {scaleLabel1})
		Me.linearScaleComponent1.MajorTickCount = 2
		Me.linearScaleComponent1.MajorTickmark.FormatString = "{0}"
		Me.linearScaleComponent1.MajorTickmark.ShapeOffset = -20.0!
		Me.linearScaleComponent1.MajorTickmark.ShapeType = CType(91, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.linearScaleComponent1.MajorTickmark.ShowText = False
		Me.linearScaleComponent1.MajorTickmark.ShowTick = False
		Me.linearScaleComponent1.MajorTickmark.TextOffset = -32.0!
		Me.linearScaleComponent1.MaxValue = 100.0!
		Me.linearScaleComponent1.MinorTickCount = 0
		Me.linearScaleComponent1.MinorTickmark.ShapeOffset = -14.0!
		Me.linearScaleComponent1.MinorTickmark.ShapeType = CType(92, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.linearScaleComponent1.MinorTickmark.ShowTick = False
		Me.linearScaleComponent1.Name = "s1"
		Me.linearScaleComponent1.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 25.0!)
		Me.linearScaleComponent1.Value = 85.0!
		'
		'linearScaleStateIndicatorComponent1
		'
		Me.linearScaleStateIndicatorComponent1.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 225.0!)
		Me.linearScaleStateIndicatorComponent1.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent1.Name = "indicator8"
		Me.linearScaleStateIndicatorComponent1.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState1.IntervalLength = 100.0!
		indicatorState1.Name = "s8"
		indicatorState1.ShapeType = CType(65, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState1.StartValue = 0.01!
		indicatorState2.IntervalLength = 0.0!
		indicatorState2.Name = "s5"
		indicatorState2.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent1.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState1, indicatorState2})
		Me.linearScaleStateIndicatorComponent1.ZOrder = 100
		'
		'linearScaleStateIndicatorComponent2
		'
		Me.linearScaleStateIndicatorComponent2.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 202.7778!)
		Me.linearScaleStateIndicatorComponent2.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent2.Name = "indicator7"
		Me.linearScaleStateIndicatorComponent2.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState3.IntervalLength = 90.0!
		indicatorState3.Name = "s7"
		indicatorState3.ShapeType = CType(65, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState3.StartValue = 10.0!
		indicatorState4.IntervalLength = 10.0!
		indicatorState4.Name = "s4"
		indicatorState4.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent2.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState3, indicatorState4})
		Me.linearScaleStateIndicatorComponent2.ZOrder = 99
		'
		'linearScaleStateIndicatorComponent3
		'
		Me.linearScaleStateIndicatorComponent3.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 180.5556!)
		Me.linearScaleStateIndicatorComponent3.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent3.Name = "indicator8"
		Me.linearScaleStateIndicatorComponent3.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState5.IntervalLength = 80.0!
		indicatorState5.Name = "s8"
		indicatorState5.ShapeType = CType(65, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState5.StartValue = 20.0!
		indicatorState6.IntervalLength = 20.0!
		indicatorState6.Name = "s5"
		indicatorState6.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent3.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState5, indicatorState6})
		Me.linearScaleStateIndicatorComponent3.ZOrder = 98
		'
		'linearScaleStateIndicatorComponent4
		'
		Me.linearScaleStateIndicatorComponent4.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 158.3333!)
		Me.linearScaleStateIndicatorComponent4.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent4.Name = "indicator4"
		Me.linearScaleStateIndicatorComponent4.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState7.IntervalLength = 70.0!
		indicatorState7.Name = "s0"
		indicatorState7.ShapeType = CType(66, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState7.StartValue = 30.0!
		indicatorState8.IntervalLength = 30.0!
		indicatorState8.Name = "s8"
		indicatorState8.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent4.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState7, indicatorState8})
		Me.linearScaleStateIndicatorComponent4.ZOrder = 97
		'
		'linearScaleStateIndicatorComponent5
		'
		Me.linearScaleStateIndicatorComponent5.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 136.1111!)
		Me.linearScaleStateIndicatorComponent5.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent5.Name = "indicator7"
		Me.linearScaleStateIndicatorComponent5.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState9.IntervalLength = 60.0!
		indicatorState9.Name = "s7"
		indicatorState9.ShapeType = CType(66, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState9.StartValue = 40.0!
		indicatorState10.IntervalLength = 40.0!
		indicatorState10.Name = "s4"
		indicatorState10.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent5.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState9, indicatorState10})
		Me.linearScaleStateIndicatorComponent5.ZOrder = 96
		'
		'linearScaleStateIndicatorComponent6
		'
		Me.linearScaleStateIndicatorComponent6.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 113.8889!)
		Me.linearScaleStateIndicatorComponent6.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent6.Name = "indicator1"
		Me.linearScaleStateIndicatorComponent6.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState11.IntervalLength = 50.0!
		indicatorState11.Name = "s1"
		indicatorState11.ShapeType = CType(66, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState11.StartValue = 50.0!
		indicatorState12.IntervalLength = 50.0!
		indicatorState12.Name = "s7"
		indicatorState12.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent6.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState11, indicatorState12})
		Me.linearScaleStateIndicatorComponent6.ZOrder = 95
		'
		'linearScaleStateIndicatorComponent7
		'
		Me.linearScaleStateIndicatorComponent7.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 91.66667!)
		Me.linearScaleStateIndicatorComponent7.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent7.Name = "indicator3"
		Me.linearScaleStateIndicatorComponent7.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState13.IntervalLength = 40.0!
		indicatorState13.Name = "s3"
		indicatorState13.ShapeType = CType(67, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState13.StartValue = 60.0!
		indicatorState14.IntervalLength = 60.0!
		indicatorState14.Name = "s0"
		indicatorState14.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent7.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState13, indicatorState14})
		Me.linearScaleStateIndicatorComponent7.ZOrder = 94
		'
		'linearScaleStateIndicatorComponent8
		'
		Me.linearScaleStateIndicatorComponent8.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 69.44444!)
		Me.linearScaleStateIndicatorComponent8.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent8.Name = "indicator8"
		Me.linearScaleStateIndicatorComponent8.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState15.IntervalLength = 30.0!
		indicatorState15.Name = "s8"
		indicatorState15.ShapeType = CType(67, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState15.StartValue = 70.0!
		indicatorState16.IntervalLength = 70.0!
		indicatorState16.Name = "s7"
		indicatorState16.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent8.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState15, indicatorState16})
		Me.linearScaleStateIndicatorComponent8.ZOrder = 93
		'
		'linearScaleStateIndicatorComponent9
		'
		Me.linearScaleStateIndicatorComponent9.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 47.22222!)
		Me.linearScaleStateIndicatorComponent9.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent9.Name = "indicator8"
		Me.linearScaleStateIndicatorComponent9.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState17.IntervalLength = 20.0!
		indicatorState17.Name = "s8"
		indicatorState17.ShapeType = CType(67, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState17.StartValue = 80.0!
		indicatorState18.IntervalLength = 80.0!
		indicatorState18.Name = "s0"
		indicatorState18.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent9.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState17, indicatorState18})
		Me.linearScaleStateIndicatorComponent9.ZOrder = 92
		'
		'linearScaleStateIndicatorComponent10
		'
		Me.linearScaleStateIndicatorComponent10.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 25.0!)
		Me.linearScaleStateIndicatorComponent10.IndicatorScale = Me.linearScaleComponent1
		Me.linearScaleStateIndicatorComponent10.Name = "indicator2"
		Me.linearScaleStateIndicatorComponent10.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
		indicatorState19.IntervalLength = 10.0!
		indicatorState19.Name = "s3"
		indicatorState19.ShapeType = CType(67, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		indicatorState19.StartValue = 90.0!
		indicatorState20.IntervalLength = 90.0!
		indicatorState20.Name = "s2"
		indicatorState20.ShapeType = CType(63, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
		Me.linearScaleStateIndicatorComponent10.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {indicatorState19, indicatorState20})
		Me.linearScaleStateIndicatorComponent10.ZOrder = 91
		'
		'tempreratureGauge
		'
		Me.tempreratureGauge.AutoLayout = False
		Me.tempreratureGauge.BackColor = System.Drawing.Color.Transparent
		Me.tempreratureGauge.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.tempreratureGauge.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.linearGauge2})
		Me.tempreratureGauge.Location = New System.Drawing.Point(155, 220)
		Me.tempreratureGauge.Name = "tempreratureGauge"
		Me.tempreratureGauge.Size = New System.Drawing.Size(102, 148)
		Me.tempreratureGauge.TabIndex = 9
		'
		'linearGauge2
		'
		Me.linearGauge2.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent() {Me.linearScaleBackgroundLayerComponent2})
		Me.linearGauge2.Bounds = New System.Drawing.Rectangle(6, 6, 90, 140)
		Me.linearGauge2.Levels.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent() {Me.linearScaleLevelComponent1})
		Me.linearGauge2.Name = "columnLinearScaleGauge1"
		Me.linearGauge2.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent() {Me.linearScaleComponent2, Me.linearScaleComponent3})
		'
		'linearScaleBackgroundLayerComponent2
		'
		Me.linearScaleBackgroundLayerComponent2.LinearScale = Me.linearScaleComponent2
		Me.linearScaleBackgroundLayerComponent2.Name = "backLayer"
		Me.linearScaleBackgroundLayerComponent2.ScaleEndPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5075!, 0.08!)
		Me.linearScaleBackgroundLayerComponent2.ScaleStartPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5075!, 0.92!)
		Me.linearScaleBackgroundLayerComponent2.ShapeType = CType(9, DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType)
		Me.linearScaleBackgroundLayerComponent2.ZOrder = 1000
		'
		'linearScaleComponent2
		'
		Me.linearScaleComponent2.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Firebrick")
		Me.linearScaleComponent2.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 20.0!)
		Me.linearScaleComponent2.MajorTickCount = 6
		Me.linearScaleComponent2.MajorTickmark.FormatString = "{0}"
		Me.linearScaleComponent2.MajorTickmark.ShapeOffset = 6.0!
		Me.linearScaleComponent2.MajorTickmark.ShapeType = CType(118, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.linearScaleComponent2.MajorTickmark.TextOffset = 35.0!
		Me.linearScaleComponent2.MaxValue = 212.0!
		Me.linearScaleComponent2.MinorTickCount = 4
		Me.linearScaleComponent2.MinorTickmark.ShapeOffset = 6.0!
		Me.linearScaleComponent2.MinorTickmark.ShapeType = CType(117, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.linearScaleComponent2.MinValue = 32.0!
		Me.linearScaleComponent2.Name = "scale1"
		Me.linearScaleComponent2.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 230.0!)
		Me.linearScaleComponent2.Value = 32.0!
		'
		'linearScaleLevelComponent1
		'
		Me.linearScaleLevelComponent1.LinearScale = Me.linearScaleComponent3
		Me.linearScaleLevelComponent1.Name = "level1"
		Me.linearScaleLevelComponent1.ShapeType = CType(1, DevExpress.XtraGauges.Core.Model.LevelShapeSetType)
		Me.linearScaleLevelComponent1.ZOrder = -50
		'
		'linearScaleComponent3
		'
		Me.linearScaleComponent3.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("CadetBlue")
		Me.linearScaleComponent3.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 20.0!)
		Me.linearScaleComponent3.MajorTickCount = 6
		Me.linearScaleComponent3.MajorTickmark.FormatString = "{0}"
		Me.linearScaleComponent3.MajorTickmark.ShapeOffset = -18.0!
		Me.linearScaleComponent3.MajorTickmark.ShapeType = CType(119, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.linearScaleComponent3.MajorTickmark.TextOffset = -32.0!
		Me.linearScaleComponent3.MaxValue = 100.0!
		Me.linearScaleComponent3.MinorTickCount = 4
		Me.linearScaleComponent3.MinorTickmark.ShapeOffset = -12.0!
		Me.linearScaleComponent3.MinorTickmark.ShapeType = CType(120, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
		Me.linearScaleComponent3.Name = "scale2"
		Me.linearScaleComponent3.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 230.0!)
		Me.linearScaleComponent3.Value = 30.0!
		'
		'txtHDDVolumeName
		'
		Me.txtHDDVolumeName.Location = New System.Drawing.Point(359, 57)
		Me.txtHDDVolumeName.Name = "txtHDDVolumeName"
		Me.txtHDDVolumeName.ReadOnly = True
		Me.txtHDDVolumeName.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDVolumeName.TabIndex = 10
		Me.txtHDDVolumeName.Text = "Emtpy"
		Me.txtHDDVolumeName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDModel
		'
		Me.lblHDDModel.Location = New System.Drawing.Point(267, 57)
		Me.lblHDDModel.Name = "lblHDDModel"
		Me.lblHDDModel.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDModel.TabIndex = 11
		Me.lblHDDModel.Text = "Model WD"
		Me.lblHDDModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lblHDDCapacity
		'
		Me.lblHDDCapacity.Location = New System.Drawing.Point(267, 83)
		Me.lblHDDCapacity.Name = "lblHDDCapacity"
		Me.lblHDDCapacity.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDCapacity.TabIndex = 13
		Me.lblHDDCapacity.Text = "Model WD"
		Me.lblHDDCapacity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDModel
		'
		Me.txtHDDModel.Location = New System.Drawing.Point(359, 83)
		Me.txtHDDModel.Name = "txtHDDModel"
		Me.txtHDDModel.ReadOnly = True
		Me.txtHDDModel.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDModel.TabIndex = 12
		Me.txtHDDModel.Text = "WD40NF"
		Me.txtHDDModel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDFirmware
		'
		Me.lblHDDFirmware.Location = New System.Drawing.Point(267, 109)
		Me.lblHDDFirmware.Name = "lblHDDFirmware"
		Me.lblHDDFirmware.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDFirmware.TabIndex = 15
		Me.lblHDDFirmware.Text = "Model WD"
		Me.lblHDDFirmware.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDCapacity
		'
		Me.txtHDDCapacity.Location = New System.Drawing.Point(359, 109)
		Me.txtHDDCapacity.Name = "txtHDDCapacity"
		Me.txtHDDCapacity.ReadOnly = True
		Me.txtHDDCapacity.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDCapacity.TabIndex = 14
		Me.txtHDDCapacity.Text = "50.4203 GB"
		Me.txtHDDCapacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDTransferMode
		'
		Me.lblHDDTransferMode.Location = New System.Drawing.Point(267, 135)
		Me.lblHDDTransferMode.Name = "lblHDDTransferMode"
		Me.lblHDDTransferMode.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDTransferMode.TabIndex = 17
		Me.lblHDDTransferMode.Text = "Model WD"
		Me.lblHDDTransferMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDFirmware
		'
		Me.txtHDDFirmware.Location = New System.Drawing.Point(359, 135)
		Me.txtHDDFirmware.Name = "txtHDDFirmware"
		Me.txtHDDFirmware.ReadOnly = True
		Me.txtHDDFirmware.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDFirmware.TabIndex = 16
		Me.txtHDDFirmware.Text = "1.02"
		Me.txtHDDFirmware.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDSerial
		'
		Me.lblHDDSerial.Location = New System.Drawing.Point(267, 161)
		Me.lblHDDSerial.Name = "lblHDDSerial"
		Me.lblHDDSerial.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDSerial.TabIndex = 19
		Me.lblHDDSerial.Text = "Model WD"
		Me.lblHDDSerial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDSerial
		'
		Me.txtHDDSerial.Location = New System.Drawing.Point(359, 161)
		Me.txtHDDSerial.Name = "txtHDDSerial"
		Me.txtHDDSerial.ReadOnly = True
		Me.txtHDDSerial.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDSerial.TabIndex = 18
		Me.txtHDDSerial.Text = "12543288816141881"
		Me.txtHDDSerial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDAtaVersion
		'
		Me.lblHDDAtaVersion.Location = New System.Drawing.Point(267, 187)
		Me.lblHDDAtaVersion.Name = "lblHDDAtaVersion"
		Me.lblHDDAtaVersion.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDAtaVersion.TabIndex = 21
		Me.lblHDDAtaVersion.Text = "Model WD"
		Me.lblHDDAtaVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDTransferMode
		'
		Me.txtHDDTransferMode.Location = New System.Drawing.Point(359, 187)
		Me.txtHDDTransferMode.Name = "txtHDDTransferMode"
		Me.txtHDDTransferMode.ReadOnly = True
		Me.txtHDDTransferMode.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDTransferMode.TabIndex = 20
		Me.txtHDDTransferMode.Text = "Mode 6, Ultra DMA"
		Me.txtHDDTransferMode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDBuffer
		'
		Me.lblHDDBuffer.Location = New System.Drawing.Point(267, 213)
		Me.lblHDDBuffer.Name = "lblHDDBuffer"
		Me.lblHDDBuffer.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDBuffer.TabIndex = 23
		Me.lblHDDBuffer.Text = "Model WD"
		Me.lblHDDBuffer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDLetters
		'
		Me.txtHDDLetters.Location = New System.Drawing.Point(359, 213)
		Me.txtHDDLetters.Name = "txtHDDLetters"
		Me.txtHDDLetters.ReadOnly = True
		Me.txtHDDLetters.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDLetters.TabIndex = 22
		Me.txtHDDLetters.Text = "WD40NF"
		Me.txtHDDLetters.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDLetters
		'
		Me.lblHDDLetters.Location = New System.Drawing.Point(267, 239)
		Me.lblHDDLetters.Name = "lblHDDLetters"
		Me.lblHDDLetters.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDLetters.TabIndex = 25
		Me.lblHDDLetters.Text = "Model WD"
		Me.lblHDDLetters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDAtaVersion
		'
		Me.txtHDDAtaVersion.Location = New System.Drawing.Point(359, 239)
		Me.txtHDDAtaVersion.Name = "txtHDDAtaVersion"
		Me.txtHDDAtaVersion.ReadOnly = True
		Me.txtHDDAtaVersion.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDAtaVersion.TabIndex = 24
		Me.txtHDDAtaVersion.Text = "More thin 8"
		Me.txtHDDAtaVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblSmartTime
		'
		Me.lblSmartTime.Location = New System.Drawing.Point(267, 343)
		Me.lblSmartTime.Name = "lblSmartTime"
		Me.lblSmartTime.Size = New System.Drawing.Size(86, 20)
		Me.lblSmartTime.TabIndex = 27
		Me.lblSmartTime.Text = "Date"
		Me.lblSmartTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtSmartTime
		'
		Me.txtSmartTime.Location = New System.Drawing.Point(359, 265)
		Me.txtSmartTime.Name = "txtSmartTime"
		Me.txtSmartTime.ReadOnly = True
		Me.txtSmartTime.Size = New System.Drawing.Size(193, 20)
		Me.txtSmartTime.TabIndex = 26
		Me.txtSmartTime.Text = "No buffer"
		Me.txtSmartTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDWorkTime
		'
		Me.lblHDDWorkTime.Location = New System.Drawing.Point(267, 291)
		Me.lblHDDWorkTime.Name = "lblHDDWorkTime"
		Me.lblHDDWorkTime.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDWorkTime.TabIndex = 29
		Me.lblHDDWorkTime.Text = "Model WD"
		Me.lblHDDWorkTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDBuffer
		'
		Me.txtHDDBuffer.Location = New System.Drawing.Point(359, 291)
		Me.txtHDDBuffer.Name = "txtHDDBuffer"
		Me.txtHDDBuffer.ReadOnly = True
		Me.txtHDDBuffer.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDBuffer.TabIndex = 28
		Me.txtHDDBuffer.Text = "12.12.2008 12:20"
		Me.txtHDDBuffer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblHDDOptions
		'
		Me.lblHDDOptions.Location = New System.Drawing.Point(267, 317)
		Me.lblHDDOptions.Name = "lblHDDOptions"
		Me.lblHDDOptions.Size = New System.Drawing.Size(86, 20)
		Me.lblHDDOptions.TabIndex = 31
		Me.lblHDDOptions.Text = "Model WD"
		Me.lblHDDOptions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDWorkTime
		'
		Me.txtHDDWorkTime.Location = New System.Drawing.Point(359, 317)
		Me.txtHDDWorkTime.Name = "txtHDDWorkTime"
		Me.txtHDDWorkTime.ReadOnly = True
		Me.txtHDDWorkTime.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDWorkTime.TabIndex = 30
		Me.txtHDDWorkTime.Text = "Waaa"
		Me.txtHDDWorkTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblNoData
		'
		Me.lblNoData.Location = New System.Drawing.Point(267, 265)
		Me.lblNoData.Name = "lblNoData"
		Me.lblNoData.Size = New System.Drawing.Size(86, 20)
		Me.lblNoData.TabIndex = 33
		Me.lblNoData.Text = "No data"
		Me.lblNoData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHDDOptions
		'
		Me.txtHDDOptions.Location = New System.Drawing.Point(359, 343)
		Me.txtHDDOptions.Name = "txtHDDOptions"
		Me.txtHDDOptions.ReadOnly = True
		Me.txtHDDOptions.Size = New System.Drawing.Size(193, 20)
		Me.txtHDDOptions.TabIndex = 32
		Me.txtHDDOptions.Text = "More thin 8"
		Me.txtHDDOptions.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'grdSmart
		'
		Me.grdSmart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.grdSmart.Location = New System.Drawing.Point(558, 57)
		Me.grdSmart.MainView = Me.grdSmartView
		Me.grdSmart.Name = "grdSmart"
		Me.grdSmart.Size = New System.Drawing.Size(295, 381)
		Me.grdSmart.TabIndex = 34
		Me.grdSmart.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdSmartView})
		AddHandler Me.grdSmart.Click, AddressOf SmartSelectionChanged
		AddHandler Me.grdSmart.KeyPress, AddressOf SmartSelectionChanged
		'
		'grdSmartView
		'
		Me.grdSmartView.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
		Me.grdSmartView.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
		Me.grdSmartView.Appearance.ColumnFilterButton.Options.UseBackColor = True
		Me.grdSmartView.Appearance.ColumnFilterButton.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.ColumnFilterButton.Options.UseForeColor = True
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
		Me.grdSmartView.Appearance.Empty.BackColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.Empty.Options.UseBackColor = True
		Me.grdSmartView.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.EvenRow.Options.UseBackColor = True
		Me.grdSmartView.Appearance.EvenRow.Options.UseForeColor = True
		Me.grdSmartView.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
		Me.grdSmartView.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
		Me.grdSmartView.Appearance.FilterCloseButton.Options.UseBackColor = True
		Me.grdSmartView.Appearance.FilterCloseButton.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.FilterCloseButton.Options.UseForeColor = True
		Me.grdSmartView.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
		Me.grdSmartView.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.FilterPanel.Options.UseBackColor = True
		Me.grdSmartView.Appearance.FilterPanel.Options.UseForeColor = True
		Me.grdSmartView.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
		Me.grdSmartView.Appearance.FixedLine.Options.UseBackColor = True
		Me.grdSmartView.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.FocusedCell.Options.UseBackColor = True
		Me.grdSmartView.Appearance.FocusedCell.Options.UseForeColor = True
		Me.grdSmartView.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
		Me.grdSmartView.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.FocusedRow.Options.UseBackColor = True
		Me.grdSmartView.Appearance.FocusedRow.Options.UseForeColor = True
		Me.grdSmartView.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
		Me.grdSmartView.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
		Me.grdSmartView.Appearance.FooterPanel.Options.UseBackColor = True
		Me.grdSmartView.Appearance.FooterPanel.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.FooterPanel.Options.UseForeColor = True
		Me.grdSmartView.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.grdSmartView.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.grdSmartView.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.GroupButton.Options.UseBackColor = True
		Me.grdSmartView.Appearance.GroupButton.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.GroupButton.Options.UseForeColor = True
		Me.grdSmartView.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.grdSmartView.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.grdSmartView.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.GroupFooter.Options.UseBackColor = True
		Me.grdSmartView.Appearance.GroupFooter.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.GroupFooter.Options.UseForeColor = True
		Me.grdSmartView.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
		Me.grdSmartView.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.GroupPanel.Options.UseBackColor = True
		Me.grdSmartView.Appearance.GroupPanel.Options.UseForeColor = True
		Me.grdSmartView.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.grdSmartView.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.grdSmartView.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
		Me.grdSmartView.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.GroupRow.Options.UseBackColor = True
		Me.grdSmartView.Appearance.GroupRow.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.GroupRow.Options.UseFont = True
		Me.grdSmartView.Appearance.GroupRow.Options.UseForeColor = True
		Me.grdSmartView.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
		Me.grdSmartView.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.grdSmartView.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
		Me.grdSmartView.Appearance.HeaderPanel.Options.UseBackColor = True
		Me.grdSmartView.Appearance.HeaderPanel.Options.UseBorderColor = True
		Me.grdSmartView.Appearance.HeaderPanel.Options.UseForeColor = True
		Me.grdSmartView.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
		Me.grdSmartView.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(251, Byte), Integer))
		Me.grdSmartView.Appearance.HideSelectionRow.Options.UseBackColor = True
		Me.grdSmartView.Appearance.HideSelectionRow.Options.UseForeColor = True
		Me.grdSmartView.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
		Me.grdSmartView.Appearance.HorzLine.Options.UseBackColor = True
		Me.grdSmartView.Appearance.OddRow.BackColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.OddRow.Options.UseBackColor = True
		Me.grdSmartView.Appearance.OddRow.Options.UseForeColor = True
		Me.grdSmartView.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.grdSmartView.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
		Me.grdSmartView.Appearance.Preview.Options.UseBackColor = True
		Me.grdSmartView.Appearance.Preview.Options.UseForeColor = True
		Me.grdSmartView.Appearance.Row.BackColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.Row.ForeColor = System.Drawing.Color.Black
		Me.grdSmartView.Appearance.Row.Options.UseBackColor = True
		Me.grdSmartView.Appearance.Row.Options.UseForeColor = True
		Me.grdSmartView.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.RowSeparator.Options.UseBackColor = True
		Me.grdSmartView.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
		Me.grdSmartView.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
		Me.grdSmartView.Appearance.SelectedRow.Options.UseBackColor = True
		Me.grdSmartView.Appearance.SelectedRow.Options.UseForeColor = True
		Me.grdSmartView.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
		Me.grdSmartView.Appearance.VertLine.Options.UseBackColor = True
		Me.grdSmartView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colId, Me.colAttrName, Me.colAttrCurrentValue, Me.colAttrWorstValue, Me.colAttrThreshold, Me.colAttrId, Me.colCopy})
		Me.grdSmartView.FocusRectStyle = CType(1, DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle)
		Me.grdSmartView.GridControl = Me.grdSmart
		Me.grdSmartView.Name = "grdSmartView"
		Me.grdSmartView.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.grdSmartView.OptionsSelection.EnableAppearanceFocusedRow = False
		Me.grdSmartView.OptionsSelection.EnableAppearanceHideSelection = False
		Me.grdSmartView.OptionsSelection.UseIndicatorForSelection = False
		Me.grdSmartView.OptionsView.EnableAppearanceEvenRow = True
		Me.grdSmartView.OptionsView.EnableAppearanceOddRow = True
		Me.grdSmartView.OptionsView.ShowGroupPanel = False
		Me.grdSmartView.PaintStyleName = "WindowsXP"
		'
		'colId
		'
		Me.colId.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colId.AppearanceCell.Options.UseForeColor = True
		Me.colId.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
		Me.colId.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colId.AppearanceHeader.Options.UseBorderColor = True
		Me.colId.AppearanceHeader.Options.UseForeColor = True
		Me.colId.Caption = "Copy"
		Me.colId.FieldName = "Smart ID"
		Me.colId.Name = "colId"
		Me.colId.OptionsColumn.AllowEdit = False
		Me.colId.OptionsColumn.FixedWidth = True
		Me.colId.OptionsColumn.ReadOnly = True
		Me.colId.OptionsFilter.AllowAutoFilter = False
		Me.colId.OptionsFilter.AllowFilter = False
		Me.colId.OptionsFilter.ImmediateUpdateAutoFilter = False
		Me.colId.UnboundType = DevExpress.Data.UnboundColumnType.[String]
		Me.colId.Visible = True
		Me.colId.VisibleIndex = 0
		Me.colId.Width = 50
		'
		'colAttrName
		'
		Me.colAttrName.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrName.AppearanceCell.Options.UseForeColor = True
		Me.colAttrName.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
		Me.colAttrName.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrName.AppearanceHeader.Options.UseBorderColor = True
		Me.colAttrName.AppearanceHeader.Options.UseForeColor = True
		Me.colAttrName.Caption = "Id"
		Me.colAttrName.FieldName = "Attribute name"
		Me.colAttrName.Name = "colAttrName"
		Me.colAttrName.OptionsColumn.AllowEdit = False
		Me.colAttrName.OptionsColumn.FixedWidth = True
		Me.colAttrName.OptionsColumn.ReadOnly = True
		Me.colAttrName.OptionsFilter.AllowAutoFilter = False
		Me.colAttrName.OptionsFilter.AllowFilter = False
		Me.colAttrName.OptionsFilter.ImmediateUpdateAutoFilter = False
		Me.colAttrName.UnboundType = DevExpress.Data.UnboundColumnType.[String]
		Me.colAttrName.Visible = True
		Me.colAttrName.VisibleIndex = 1
		Me.colAttrName.Width = 250
		'
		'colAttrCurrentValue
		'
		Me.colAttrCurrentValue.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrCurrentValue.AppearanceCell.Options.UseForeColor = True
		Me.colAttrCurrentValue.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
		Me.colAttrCurrentValue.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrCurrentValue.AppearanceHeader.Options.UseBorderColor = True
		Me.colAttrCurrentValue.AppearanceHeader.Options.UseForeColor = True
		Me.colAttrCurrentValue.Caption = "Id"
		Me.colAttrCurrentValue.FieldName = "Current value"
		Me.colAttrCurrentValue.Name = "colAttrCurrentValue"
		Me.colAttrCurrentValue.OptionsColumn.AllowEdit = False
		Me.colAttrCurrentValue.OptionsColumn.FixedWidth = True
		Me.colAttrCurrentValue.OptionsColumn.ReadOnly = True
		Me.colAttrCurrentValue.OptionsFilter.AllowAutoFilter = False
		Me.colAttrCurrentValue.OptionsFilter.AllowFilter = False
		Me.colAttrCurrentValue.OptionsFilter.ImmediateUpdateAutoFilter = False
		Me.colAttrCurrentValue.UnboundType = DevExpress.Data.UnboundColumnType.[String]
		Me.colAttrCurrentValue.Visible = True
		Me.colAttrCurrentValue.VisibleIndex = 2
		Me.colAttrCurrentValue.Width = 50
		'
		'colAttrWorstValue
		'
		Me.colAttrWorstValue.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrWorstValue.AppearanceCell.Options.UseForeColor = True
		Me.colAttrWorstValue.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
		Me.colAttrWorstValue.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrWorstValue.AppearanceHeader.Options.UseBorderColor = True
		Me.colAttrWorstValue.AppearanceHeader.Options.UseForeColor = True
		Me.colAttrWorstValue.Caption = "Worst Value"
		Me.colAttrWorstValue.FieldName = "Worst value"
		Me.colAttrWorstValue.Name = "colAttrWorstValue"
		Me.colAttrWorstValue.OptionsColumn.AllowEdit = False
		Me.colAttrWorstValue.OptionsColumn.FixedWidth = True
		Me.colAttrWorstValue.OptionsColumn.ReadOnly = True
		Me.colAttrWorstValue.OptionsFilter.AllowAutoFilter = False
		Me.colAttrWorstValue.OptionsFilter.AllowFilter = False
		Me.colAttrWorstValue.OptionsFilter.ImmediateUpdateAutoFilter = False
		Me.colAttrWorstValue.UnboundType = DevExpress.Data.UnboundColumnType.[String]
		Me.colAttrWorstValue.Visible = True
		Me.colAttrWorstValue.VisibleIndex = 3
		'
		'colAttrThreshold
		'
		Me.colAttrThreshold.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrThreshold.AppearanceCell.Options.UseForeColor = True
		Me.colAttrThreshold.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
		Me.colAttrThreshold.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrThreshold.AppearanceHeader.Options.UseBorderColor = True
		Me.colAttrThreshold.AppearanceHeader.Options.UseForeColor = True
		Me.colAttrThreshold.Caption = "Name"
		Me.colAttrThreshold.FieldName = "Threshold"
		Me.colAttrThreshold.Name = "colAttrThreshold"
		Me.colAttrThreshold.OptionsColumn.AllowEdit = False
		Me.colAttrThreshold.OptionsColumn.FixedWidth = True
		Me.colAttrThreshold.OptionsColumn.ReadOnly = True
		Me.colAttrThreshold.OptionsFilter.AllowAutoFilter = False
		Me.colAttrThreshold.OptionsFilter.AllowFilter = False
		Me.colAttrThreshold.OptionsFilter.ImmediateUpdateAutoFilter = False
		Me.colAttrThreshold.UnboundType = DevExpress.Data.UnboundColumnType.[String]
		Me.colAttrThreshold.Visible = True
		Me.colAttrThreshold.VisibleIndex = 4
		'
		'colAttrId
		'
		Me.colAttrId.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrId.AppearanceCell.Options.UseForeColor = True
		Me.colAttrId.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
		Me.colAttrId.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.colAttrId.AppearanceHeader.Options.UseBorderColor = True
		Me.colAttrId.AppearanceHeader.Options.UseForeColor = True
		Me.colAttrId.Caption = "Threshold"
		Me.colAttrId.FieldName = "Threshold"
		Me.colAttrId.Name = "colAttrId"
		Me.colAttrId.OptionsColumn.AllowEdit = False
		Me.colAttrId.OptionsColumn.FixedWidth = True
		Me.colAttrId.OptionsColumn.ReadOnly = True
		Me.colAttrId.OptionsFilter.AllowAutoFilter = False
		Me.colAttrId.OptionsFilter.AllowFilter = False
		Me.colAttrId.OptionsFilter.ImmediateUpdateAutoFilter = False
		Me.colAttrId.UnboundType = DevExpress.Data.UnboundColumnType.[String]
		Me.colAttrId.Visible = True
		Me.colAttrId.VisibleIndex = 5
		'
		'colCopy
		'
		Me.colCopy.Caption = "Current value"
		Me.colCopy.FieldName = "Smart ID"
		Me.colCopy.Name = "colCopy"
		Me.colCopy.UnboundType = DevExpress.Data.UnboundColumnType.[String]
		'
		'lbGraphsError
		'
		Me.lbGraphsError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbGraphsError.AutoEllipsis = True
		Me.lbGraphsError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbGraphsError.Location = New System.Drawing.Point(3, 453)
		Me.lbGraphsError.Name = "lbGraphsError"
		Me.lbGraphsError.Size = New System.Drawing.Size(850, 75)
		Me.lbGraphsError.TabIndex = 35
		Me.lbGraphsError.Text = "Failed to initialize graphic module. This could be resolved by updating your syst" & _
			"em .NET runtime and Graphics. If no updates there is nothing I can do for you."
		'
		'lblAtributeDescription
		'
		Me.lblAtributeDescription.AutoSize = True
		Me.lblAtributeDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAtributeDescription.Location = New System.Drawing.Point(555, 41)
		Me.lblAtributeDescription.Name = "lblAtributeDescription"
		Me.lblAtributeDescription.Size = New System.Drawing.Size(51, 13)
		Me.lblAtributeDescription.TabIndex = 11
		Me.lblAtributeDescription.Text = "label18"
		'
		'lblSmartTemp
		'
		Me.lblSmartTemp.Location = New System.Drawing.Point(158, 371)
		Me.lblSmartTemp.Name = "lblSmartTemp"
		Me.lblSmartTemp.Size = New System.Drawing.Size(102, 17)
		Me.lblSmartTemp.TabIndex = 37
		Me.lblSmartTemp.Text = "pre * Label *"
		Me.lblSmartTemp.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lCurrentReliability
		'
		Me.lCurrentReliability.Location = New System.Drawing.Point(26, 371)
		Me.lCurrentReliability.Name = "lCurrentReliability"
		Me.lCurrentReliability.Size = New System.Drawing.Size(67, 17)
		Me.lCurrentReliability.TabIndex = 38
		Me.lCurrentReliability.Text = "asd * Text*"
		Me.lCurrentReliability.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'SmartDetailsPanel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.lblAtributeDescription)
		Me.Controls.Add(Me.lbGraphsError)
		Me.Controls.Add(Me.grdSmart)
		Me.Controls.Add(Me.lblHDDName)
		Me.Controls.Add(Me.lblNoData)
		Me.Controls.Add(Me.txtHDDOptions)
		Me.Controls.Add(Me.lblHDDOptions)
		Me.Controls.Add(Me.txtHDDWorkTime)
		Me.Controls.Add(Me.lblHDDWorkTime)
		Me.Controls.Add(Me.txtHDDBuffer)
		Me.Controls.Add(Me.lblSmartTime)
		Me.Controls.Add(Me.txtSmartTime)
		Me.Controls.Add(Me.lblHDDLetters)
		Me.Controls.Add(Me.txtHDDAtaVersion)
		Me.Controls.Add(Me.lblHDDBuffer)
		Me.Controls.Add(Me.txtHDDLetters)
		Me.Controls.Add(Me.lblHDDAtaVersion)
		Me.Controls.Add(Me.txtHDDTransferMode)
		Me.Controls.Add(Me.lblHDDSerial)
		Me.Controls.Add(Me.txtHDDSerial)
		Me.Controls.Add(Me.lblHDDTransferMode)
		Me.Controls.Add(Me.txtHDDFirmware)
		Me.Controls.Add(Me.lblHDDFirmware)
		Me.Controls.Add(Me.txtHDDCapacity)
		Me.Controls.Add(Me.lblHDDCapacity)
		Me.Controls.Add(Me.txtHDDModel)
		Me.Controls.Add(Me.lblHDDModel)
		Me.Controls.Add(Me.txtHDDVolumeName)
		Me.Controls.Add(Me.tempreratureGauge)
		Me.Controls.Add(Me.reliabilityGauge)
		Me.Controls.Add(Me.performanceGauge)
		Me.Controls.Add(Me.lCurrentReliability)
		Me.Controls.Add(Me.lblSmartTemp)
		Me.Name = "SmartDetailsPanel"
		Me.Size = New System.Drawing.Size(856, 528)
		Me.Controls.SetChildIndex(Me.lblSmartTemp, 0)
		Me.Controls.SetChildIndex(Me.lCurrentReliability, 0)
		Me.Controls.SetChildIndex(Me.performanceGauge, 0)
		Me.Controls.SetChildIndex(Me.reliabilityGauge, 0)
		Me.Controls.SetChildIndex(Me.tempreratureGauge, 0)
		Me.Controls.SetChildIndex(Me.txtHDDVolumeName, 0)
		Me.Controls.SetChildIndex(Me.lblHDDModel, 0)
		Me.Controls.SetChildIndex(Me.txtHDDModel, 0)
		Me.Controls.SetChildIndex(Me.lblHDDCapacity, 0)
		Me.Controls.SetChildIndex(Me.txtHDDCapacity, 0)
		Me.Controls.SetChildIndex(Me.lblHDDFirmware, 0)
		Me.Controls.SetChildIndex(Me.txtHDDFirmware, 0)
		Me.Controls.SetChildIndex(Me.lblHDDTransferMode, 0)
		Me.Controls.SetChildIndex(Me.txtHDDSerial, 0)
		Me.Controls.SetChildIndex(Me.lblHDDSerial, 0)
		Me.Controls.SetChildIndex(Me.txtHDDTransferMode, 0)
		Me.Controls.SetChildIndex(Me.lblHDDAtaVersion, 0)
		Me.Controls.SetChildIndex(Me.txtHDDLetters, 0)
		Me.Controls.SetChildIndex(Me.lblHDDBuffer, 0)
		Me.Controls.SetChildIndex(Me.txtHDDAtaVersion, 0)
		Me.Controls.SetChildIndex(Me.lblHDDLetters, 0)
		Me.Controls.SetChildIndex(Me.txtSmartTime, 0)
		Me.Controls.SetChildIndex(Me.lblSmartTime, 0)
		Me.Controls.SetChildIndex(Me.txtHDDBuffer, 0)
		Me.Controls.SetChildIndex(Me.lblHDDWorkTime, 0)
		Me.Controls.SetChildIndex(Me.txtHDDWorkTime, 0)
		Me.Controls.SetChildIndex(Me.lblHDDOptions, 0)
		Me.Controls.SetChildIndex(Me.txtHDDOptions, 0)
		Me.Controls.SetChildIndex(Me.lblNoData, 0)
		Me.Controls.SetChildIndex(Me.controlHeader, 0)
		Me.Controls.SetChildIndex(Me.lblHDDName, 0)
		Me.Controls.SetChildIndex(Me.grdSmart, 0)
		Me.Controls.SetChildIndex(Me.lbGraphsError, 0)
		Me.Controls.SetChildIndex(Me.lblAtributeDescription, 0)
		Me.performanceGauge.ResumeLayout(False)
		Me.performanceGauge.PerformLayout()
		CType(Me.circularGauge1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arcScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arcScaleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arcScaleBackgroundLayerComponent2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arcScaleEffectLayerComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arcScaleNeedleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearGauge1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleStateIndicatorComponent10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearGauge2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleBackgroundLayerComponent2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleComponent2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleLevelComponent1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.linearScaleComponent3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdSmart, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdSmartView, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

#Region "Designer fields"

	Private components As System.ComponentModel.IContainer
	Private performanceGauge As GaugeControl
	Private circularGauge1 As CircularGauge
	Private arcScaleBackgroundLayerComponent1 As ArcScaleBackgroundLayerComponent
	Private arcScaleComponent1 As ArcScaleComponent
	Private arcScaleBackgroundLayerComponent2 As ArcScaleBackgroundLayerComponent
	Private arcScaleEffectLayerComponent1 As ArcScaleEffectLayerComponent
	Private arcScaleNeedleComponent1 As ArcScaleNeedleComponent
	Private lblHDDName As System.Windows.Forms.Label
	Private lblTemperature As System.Windows.Forms.Label
	Private reliabilityGauge As GaugeControl
	Private linearGauge1 As LinearGauge
	Private linearScaleBackgroundLayerComponent1 As LinearScaleBackgroundLayerComponent
	Private linearScaleComponent1 As LinearScaleComponent
	Private linearScaleStateIndicatorComponent1 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent2 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent3 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent4 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent5 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent6 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent7 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent8 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent9 As LinearScaleStateIndicatorComponent
	Private linearScaleStateIndicatorComponent10 As LinearScaleStateIndicatorComponent
	Private tempreratureGauge As GaugeControl
	Private linearGauge2 As LinearGauge
	Private linearScaleBackgroundLayerComponent2 As LinearScaleBackgroundLayerComponent
	Private linearScaleComponent2 As LinearScaleComponent
	Private linearScaleLevelComponent1 As LinearScaleLevelComponent
	Private linearScaleComponent3 As LinearScaleComponent
	Private temperatureCaption As System.Windows.Forms.Label
	Private reliabilityCaption As System.Windows.Forms.Label
	Private txtHDDVolumeName As System.Windows.Forms.TextBox
	Private lblHDDModel As System.Windows.Forms.Label
	Private lblHDDCapacity As System.Windows.Forms.Label
	Private txtHDDModel As System.Windows.Forms.TextBox
	Private lblHDDFirmware As System.Windows.Forms.Label
	Private txtHDDCapacity As System.Windows.Forms.TextBox
	Private lblHDDTransferMode As System.Windows.Forms.Label
	Private txtHDDFirmware As System.Windows.Forms.TextBox
	Private lblHDDSerial As System.Windows.Forms.Label
	Private txtHDDSerial As System.Windows.Forms.TextBox
	Private lblHDDAtaVersion As System.Windows.Forms.Label
	Private txtHDDTransferMode As System.Windows.Forms.TextBox
	Private lblHDDBuffer As System.Windows.Forms.Label
	Private txtHDDLetters As System.Windows.Forms.TextBox
	Private lblHDDLetters As System.Windows.Forms.Label
	Private txtHDDAtaVersion As System.Windows.Forms.TextBox
	Private lblSmartTime As System.Windows.Forms.Label
	Private txtSmartTime As System.Windows.Forms.TextBox
	Private lblHDDWorkTime As System.Windows.Forms.Label
	Private txtHDDBuffer As System.Windows.Forms.TextBox
	Private lblHDDOptions As System.Windows.Forms.Label
	Private txtHDDWorkTime As System.Windows.Forms.TextBox
	Private lblNoData As System.Windows.Forms.Label
	Private txtHDDOptions As System.Windows.Forms.TextBox
	Private grdSmart As DevExpress.XtraGrid.GridControl
	Private grdSmartView As DevExpress.XtraGrid.Views.Grid.GridView
	Private colId As GridColumn
	Private colAttrName As GridColumn
	Private colAttrCurrentValue As GridColumn
	Private colAttrWorstValue As GridColumn
	Private colAttrThreshold As GridColumn
	Private colAttrId As GridColumn
	Private colCopy As GridColumn
	Private lbGraphsError As System.Windows.Forms.Label
	Private lblAtributeDescription As System.Windows.Forms.Label
	Private lblSmartTemp As System.Windows.Forms.Label
	Private lCurrentReliability As System.Windows.Forms.Label
	Private lCurrentPerformance As System.Windows.Forms.Label

#End Region

End Class
