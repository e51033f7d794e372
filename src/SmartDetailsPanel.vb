' Shows the S.M.A.R.T. attributes and general details of one disk, using a SmartReader and a disk
' ID fixed at construction. The constructor first sets localized captions and "Empty"
' placeholders, then fills the form once from the reader's current data, then registers a Refresh
' action. FillForm rebuilds the attribute grid as a new DataTable and copies reader properties
' into text fields and scale indicators. Each attribute's description is looked up by ID in two
' parallel static arrays, and the label under the grid follows the selected row through the two
' selection handlers.
Imports SystemInformer
Imports HDDObserver.Implementation

''' <summary>
''' Класс, отображающий информацию о S.M.A.R.T. атрибутах
''' </summary>
Partial Public Class SmartDetailsPanel : Inherits BaseForm2

#Region "Attributes list"

	''' <summary>
	''' Массив ID атрибутов
	''' </summary>
	Private Shared ReadOnly _ids() As Integer = {1, _
	                                             2, _
	                                             3, _
	                                             4, _
	                                             5, _
	                                             6, _
	                                             7, _
	                                             8, _
	                                             9, _
	                                             10, _
	                                             11, _
	                                             12, _
	                                             13, _
	                                             190, _
	                                             191, _
	                                             192, _
	                                             193, _
	                                             194, _
	                                             195, _
	                                             196, _
	                                             197, _
	                                             198, _
	                                             199, _
	                                             200, _
	                                             201, _
	                                             202, _
	                                             203, _
	                                             204, _
	                                             205, _
	                                             206, _
	                                             207, _
	                                             208, _
	                                             209, _
	                                             210, _
	                                             211, _
	                                             212, _
	                                             220, _
	                                             221, _
	                                             222, _
	                                             223, _
	                                             224, _
	                                             225, _
	                                             226, _
	                                             227, _
	                                             228, _
	                                             230, _
	                                             231, _
	                                             232, _
	                                             240, _
	                                             250}

	''' <summary>
	''' Массив названий атрибутов
	''' </summary>
	Private Shared ReadOnly _attrs As String() = ("Raw Read Error Rate" & vbLf & _
		"Throughput Performance" & vbLf & _
		"Spin Up Time" & vbLf & _
		"Start/Stop Count" & vbLf & _
		"Reallocated Sectors Count" & vbLf & _
		"Read Channel Margin" & vbLf & _
		"Seek Error Rate" & vbLf & _
		"Seek Time Performance" & vbLf & _
		"Power-on Hours (POH)" & vbLf & _
		"Spin Retry Count" & vbLf & _
		"Recalibration Retries" & vbLf & _
		"Power Cycle Count" & vbLf & _
		"Soft Read Error Rate" & vbLf & _
		"Airflow Temperature" & vbLf & _
		"G-sense Error Rate" & vbLf & _
		"Power-off Retract Count" & vbLf & _
		"Load/Unload Cycle Count" & vbLf & _
		"Temperature" & vbLf & _
		"Hardware ECC Recovered" & vbLf & _
		"Reallocation Event Count" & vbLf & _
		"Current Pending Sector Count" & vbLf & _
		"Uncorrectable Sector Count" & vbLf & _
		"UltraDMA CRC Error Count" & vbLf & _
		"Write Error Rate" & vbLf & _
		"Soft Read Error Rate" & vbLf & _
		"Data Address Mark errors" & vbLf & _
		"Run Out Cancel" & vbLf & _
		"Soft ECC Correction" & vbLf & _
		"Ten Thousand Author Errors Rate" & vbLf & _
		"Flying Height" & vbLf & _
		"Spin High Current" & vbLf & _
		"Spin Buzz" & vbLf & _
		"Offline Seek Performance" & vbLf & _
		"Vibration During Write" & vbLf & _
		"Vibration During Write" & vbLf & _
		"Shock During Write" & vbLf & _
		"Disk Shift" & vbLf & _
		"G-sense Error Rate" & vbLf & _
		"Loaded Hours" & vbLf & _
		"Load/Unload Retries" & vbLf & _
		"Load Friction" & vbLf & _
		"Load/Unload Cycle Count" & vbLf & _
		"Load-in Time" & vbLf & _
		"Torque Amplification Count" & vbLf & _
		"Power-off Retract Cycle" & vbLf & _
		"GMR Head Amplitude" & vbLf & _
		"Temperature" & vbLf & _
		"Endurance Remaining" & vbLf & _
		"Power-on Hours (High Accuracy)" & vbLf & _
		"Read Error Retry Rate" & vbLf & _
		"Spin Retry Count" & vbLf & _
		"Calibration Retry Count" & vbLf & _
		"Power Cycle Count" & vbLf & _
		"Wear Level Count" & vbLf & _
		"Reserve Block Count" & vbLf & _
		"Runtime Invalid High Priority" & vbLf & _
		"Factory Defects Count" & vbLf & _
		"TLC Page Count" & vbLf & _
		"TLC Erase Count" & vbLf & _
		"Physical Channels Bad Block Count" & vbLf & _
		"NAND Writes)" & vbLf & _
		"Initial Invalid Block Count").Split(New Char() {ControlChars.Lf})

	''' <summary>
	''' Объект чтения S.M.A.R.T.
	''' </summary>
	Private ReadOnly _reader As SmartReader

	''' <summary>
	''' HDD ID
	''' </summary>
	Private ReadOnly _hddDiskId As Int32

#End Region

	''' <summary>
	''' Конструктор
	''' </summary>
	''' <param name="reader">Объект чтения S.M.A.R.T.</param>
	''' <param name="diskId">HDD ID</param>
	Public Sub New(ByVal reader As SmartReader, ByVal diskId As Int32)
		' Both fields are set before FillForm runs below, because FillForm reads them.
		_reader = reader
		_hddDiskId = diskId
		InitializeComponent()
		' Localization runs before the first fill, so fields FillForm skips (for example the
		' buffer size when unsupported) keep the localized "Empty" text.
		ApplyLocalization()
		' The graphics error label stays visible unless the graphics module reported ready.
		If AppFlags.GraphicsReady Then lbGraphsError.Visible = False
		' False means the reader is not asked to refresh, so the first display uses whatever data
		' the reader already holds.
		FillForm(False)
		CreateActions()
	End Sub

	''' <summary>
	''' Заполняет форму информацией
	''' </summary>
	Private Sub FillForm(ByVal refresh As Boolean)

		' Only the Refresh action passes True and re-reads the disk; the construction path reuses
		' cached reader data.
		If refresh Then
			_reader.Refresh(_hddDiskId)
		End If

		'Fill the attributes table
		Dim data As New DataTable(Localizator.SG.Tr("Attributes", 1223, New Object() {}))
		' The ID column is named with the translated text for key 1319, the same text
		' ApplyLocalization gives colId.FieldName, so the grid column binds to it.
		data.Columns.Add(Localizator.SG.Tr("Smart ID", 1319, New Object() {}), GetType(Integer))
		' These column names stay untranslated because UpdateSelectedAttr looks up "Attribute
		' name" and "Description" by these exact strings.
		data.Columns.Add("Attribute name", GetType(String))
		data.Columns.Add("Current value", GetType(Integer))
		data.Columns.Add("Max value", GetType(Integer))
		data.Columns.Add("Worst value", GetType(Integer))
		data.Columns.Add("Threshold", GetType(Integer))
		data.Columns.Add("Description", GetType(String))
		Dim fillData = _reader.GetAttributes(_hddDiskId)

		For Each smartInfo As DetailedSmartInfo In fillData
			' A description the lookup cannot find is Nothing, which the DataTable stores as
			' DBNull in the Description cell.
			data.Rows.Add(smartInfo.ID, smartInfo.Name, smartInfo.Value, _
			              smartInfo.MaxValue, smartInfo.WorstValue, _
			              smartInfo.Threshold, GetAttributeById(smartInfo.ID))
		Next
		' A new DataTable replaces the old source on each fill, so a refresh rebuilds the rows
		' rather than updating them.
		grdSmart.DataSource = data
		' Selecting the first row before UpdateSelectedAttr makes the description label show that
		' row straight away; with no rows the update returns early.
		grdSmartView.SelectRow(0)

		UpdateSelectedAttr()

		'Fill the HDD main info text fields
		lblHDDName.Text = _reader.HddName
		Try
			' Keeps the text before the first space, e.g. "ABC DEF" gives "ABC"; with no space
			' IndexOf returns -1, Substring throws, the error is logged and the field keeps its
			' previous text.
			txtHDDVolumeName.Text = _reader.HddName.Substring(0, _reader.HddName.IndexOf(" "c))
		Catch ex As Exception
			ErrorLogger.Log(ex)
		End Try
		txtHDDModel.Text = _reader.Model
		txtHDDCapacity.Text = _reader.Capacity
		txtHDDFirmware.Text = _reader.Firmware
		txtHDDSerial.Text = _reader.SerialNumber
		txtHDDTransferMode.Text = _reader.TransferMode
		txtHDDLetters.Text = _reader.DriveLettersStr
		txtHDDAtaVersion.Text = _reader.AtaAtapiVersion
		' Invariant culture gives the timestamp the same format whatever the user's regional
		' settings are.
		txtSmartTime.Text = DateTime.Now.ToString(Globalization.CultureInfo.InvariantCulture)
		' The buffer field is written only when the reader reports the size as supported;
		' otherwise it keeps its placeholder or its last value.
		If _reader.IsBufferSizeSupported Then
			txtHDDBuffer.Text = _reader.BufferSize
		End If
		txtHDDWorkTime.Text = _reader.WorkTimeReadable
		txtHDDOptions.Text = _reader.Features

		' Health status is read here, before Performance, Reliability and Temperature are used for
		' the indicators below.
		_reader.ReadHealthStatus(_hddDiskId)

		'Fill the HDD status indicators
		arcScaleComponent1.Value = _reader.Performance
		' Fix truncates toward zero before the integer conversion, so 87.9 shows as "87%" rather
		' than being rounded to 88.
		lCurrentPerformance.Text = _
			CInt(Fix(_reader.Performance)).ToString() & "%"
		linearScaleComponent1.Value = _reader.Reliability
		lCurrentReliability.Text = CInt(Fix(_reader.Reliability)). _
			ToString() & "%"
		linearScaleComponent3.Value = _reader.Temperature
		' VB's "/" is floating-point division, so 41 °C becomes 41*9/5+32 = 105.8 and is shown as
		' "41°C / 105.8°F".
		lblSmartTemp.Text = String.Format("{0}°C / {1:0.0}°F", _
		                                  _reader.Temperature, _
		                                  _reader.Temperature * 9 / 5 + 32)
	End Sub

	''' <summary>
	''' Добавляет необходимые действия в контекстное меню элемента
	''' </summary>
	Private Sub CreateActions()
		' RefreshInfo is the callback this action runs, which leads to FillForm(True).
		Dim refreshAction As New ActionItem("", "Refresh", AddressOf RefreshInfo, Function() False)
		refreshAction.Image = ImageLoader.GetImageFromResources("image5")
		' actions(2) declares three slots, indexes 0 to 2; only slot 0 is filled and the others
		' stay Nothing.
		Dim actions(2) As ActionItem
		actions(0) = refreshAction
		_actions = actions
	End Sub

	''' <summary>
	''' Расставляет всем элементам формы локализованный текст
	''' </summary>
	Private Sub ApplyLocalization()
		temperatureCaption.Text = Localizator.SG.Tr("Temperature", 1322, New Object() {})
		reliabilityCaption.Text = Localizator.SG.Tr("Reliability", 1323, New Object() {})
		lblTemperature.Text = Localizator.SG.Tr("Temperature", 1101, New Object() {})
		' This caption is a placeholder until FillForm overwrites lblHDDName with the reader's
		' disk name.
		lblHDDName.Text = Localizator.SG.Tr("Volume name", 1324, New Object() {})
		lblHDDModel.Text = Localizator.SG.Tr("Model", 1326, New Object() {})
		lblHDDCapacity.Text = Localizator.SG.Tr("Capacity", 1327, New Object() {})
		lblHDDFirmware.Text = Localizator.SG.Tr("Firmware", 1328, New Object() {})
		lblHDDTransferMode.Text = Localizator.SG.Tr("Transfer mode", 1329, New Object() {})
		lblHDDSerial.Text = Localizator.SG.Tr("Serial", 1330, New Object() {})
		lblHDDAtaVersion.Text = Localizator.SG.Tr("ATA version", 1331, New Object() {})
		lblHDDBuffer.Text = Localizator.SG.Tr("Buffer size", 1332, New Object() {})
		lblHDDLetters.Text = Localizator.SG.Tr("Drive letters", 1333, New Object() {})
		lblSmartTime.Text = Localizator.SG.Tr("Date", 1334, New Object() {})
		lblHDDWorkTime.Text = Localizator.SG.Tr("Worked", 1335, New Object() {})
		lblHDDOptions.Text = Localizator.SG.Tr("Options", 1336, New Object() {})
		lblNoData.Text = Localizator.SG.Tr("No data", 1337, New Object() {})

		' Caption, FieldName and Name all use key 1319, matching the DataTable column name built
		' in FillForm, so the grid binds this column to the ID data.
		colId.Caption = Localizator.SG.Tr("Smart ID", 1319, New Object() {}) 'колонка с ID (заголовок)
		colId.FieldName = Localizator.SG.Tr("Smart ID", 1319, New Object() {}) 'колонка с ID (поле)
		colId.Name = Localizator.SG.Tr("Smart ID", 1319, New Object() {}) 'колонка с ID (название колонки)
		colAttrName.Caption = Localizator.SG.Tr("Attribute name", 1251, New Object() {}) 'колонка с именем
		colAttrCurrentValue.Caption = Localizator.SG.Tr("Current value", 1338, New Object() {}) 'колонка с текущим значением
		colAttrWorstValue.Caption = Localizator.SG.Tr("Worst value", 2577, New Object() {}) 'колонка с наихудшим значением
		colAttrThreshold.Caption = Localizator.SG.Tr("Threshold", 1339, New Object() {}) 'колонка с порогом
		' Unlike colId, this column binds to the literal field name "Smart ID" and not to the
		' translated name.
		colAttrId.Caption = Localizator.SG.Tr("Smart ID", 1320, New Object() {})
		colAttrId.FieldName = "Smart ID"
		colAttrId.Name = "Smart ID"
		colCopy.Caption = Localizator.SG.Tr("Copy", 1223, New Object() {})
		lbGraphsError.Text = Localizator.SG.Tr("Failed to initialize graphic module.", 1340, New Object() {})
		lblAtributeDescription.Text = Localizator.SG.Tr("Attribute description", 1341, New Object() {})

		' Each detail field starts with the translated "Empty" text until FillForm writes a real
		' value.
		Dim emptyText As String = Localizator.SG.Tr("Empty", 1325, New Object() {})
		txtHDDOptions.Text = emptyText
		txtHDDWorkTime.Text = emptyText
		txtHDDBuffer.Text = emptyText
		txtSmartTime.Text = emptyText
		txtHDDAtaVersion.Text = emptyText
		txtHDDLetters.Text = emptyText
		txtHDDTransferMode.Text = emptyText
		txtHDDSerial.Text = emptyText
		txtHDDFirmware.Text = emptyText
		txtHDDCapacity.Text = emptyText
		txtHDDModel.Text = emptyText
		txtHDDVolumeName.Text = emptyText
	End Sub

	''' <summary>
	''' Обновляет информацию о выделенном элементе в таблице S.M.A.R.T.
	''' </summary>
	Private Sub UpdateSelectedAttr()
		' With no selected row, such as an empty attribute table, the label keeps its current
		' text.
		If grdSmartView.GetSelectedRows.Length = 0 Then Return
		' The label is assembled as the translated prefix, the selected attribute's display name,
		' then a colon and an opening quote followed by the description.
		lblAtributeDescription.Text = Localizator.SG.Tr("Attribute description", 1321, New Object() {}) & _
		                     grdSmartView.GetRowCellDisplayText(grdSmartView.GetSelectedRows()(0), grdSmartView.Columns("Attribute name"))
		lblAtributeDescription.Text &= ": """
		' Convert.ToString turns the DBNull stored for an unknown attribute into an empty string,
		' so the label just ends after the quote.
		Dim aDescription As String = Convert.ToString(grdSmartView.GetRowCellValue(grdSmartView.GetSelectedRows()(0), _
		                                                                "Description"))
		lblAtributeDescription.Text &= aDescription
	End Sub

	''' <summary>
	''' Обновляет информацию
	''' </summary>
	Private Sub RefreshInfo()
		' A refresh re-reads the disk and rebuilds the whole form, resetting the grid selection to
		' the first row.
		FillForm(True)
	End Sub

	''' <summary>
	''' Возвращает описание атрибута по его ID
	''' </summary>
	''' <param name="attrIdX">ID атрибута</param>
	''' <returns>Описание</returns>
	Private Shared Function GetAttributeById(ByVal attrIdX As Int32) As String
		' Linear search that pairs _ids and _attrs by position, e.g. ID 190 is found at index 13
		' and returns "Airflow Temperature", and ID 194 returns "Temperature".
		Dim i = 0
		While i <> _ids.Length
			' The first match wins, so only names at positions that also exist in _ids can ever be
			' returned.
			If _ids(i) = attrIdX Then Return _attrs(i)
			i += 1
		End While
		' An ID that is not in _ids, such as 229, yields Nothing and leaves the description empty.
		Return Nothing
	End Function

	''' <summary>
	''' Изменение выделения в таблице S.M.A.R.T.
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub SmartSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Runs on general selection changes and re-reads the currently selected row.
		UpdateSelectedAttr()
	End Sub

	''' <summary>
	''' Изменение выделения в таблице S.M.A.R.T.
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub SmartSelectionChanged(ByVal sender As Object, _
	                                  ByVal e As KeyPressEventArgs)
		' This overload has the same name but takes key-press event data, so keyboard input in the
		' grid also refreshes the description label.
		UpdateSelectedAttr()
	End Sub

End Class
