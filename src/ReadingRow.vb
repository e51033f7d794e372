' Shows one line of a sensor report: a name label plus current, minimum and maximum value boxes
' for one item. The row keeps only a section index and an item index, so UpdateRow can take each
' new ReportData and read the item at the same position again. The label joins the item name with
' a per-kind text from GetDescription, and the three values are formatted with a per-kind unit
' from GetUnit. A failed update is logged and leaves the previous texts in place.
Imports DevExpress.XtraEditors

Public Class ReadingRow

    ''' <summary>
    ''' Positions into GetSections() and GetItems(); every later ReportData must keep the same
    ''' layout, and an index out of range throws inside UpdateRow's Try and is only logged.
    ''' </summary>
    Private ReadOnly sectionIndex As Int32
    Private ReadOnly itemIndex As Int32

    Public Sub New(data As ReportData, sectionNumber As Int32, itemNumber As Int32)
        sectionIndex = sectionNumber
        itemIndex = itemNumber

        InitializeComponent()

        CurrentEdit.ForeColor = AppFlags.ReadingColor
        MinEdit.ForeColor = AppFlags.ReadingColor
        MaxEdit.ForeColor = AppFlags.ReadingColor

        NameLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1397)
        MinLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1398)
        MaxLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1399)

        ' Fills the texts right away; the NameLabel text set just above stays only if this update
        ' fails.
        UpdateRow(data)
    End Sub

    Public Sub UpdateRow(data As ReportData)
        Try
            Dim item As ReportItem = data.GetSections()(sectionIndex).GetItems()(itemIndex)

            Dim description As String = GetDescription(item)
            Dim caption As String
            ' Kinds for which GetDescription returns an empty string show only the item name.
            If description.Length > 0 Then
                ' With AppFlags.s set, the name passes through a chain of replacements before it
                ' is joined with the description; otherwise a single format string joins name and
                ' description.
                If AppFlags.s Then
                    caption = item.GetName()
                    ' The replacements run in order on the previous result, so a later one can act
                    ' on text that an earlier one produced.
                    caption = caption.Replace(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 4))
                    caption = caption.Replace(StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 0))
                    caption = caption.Replace(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 2))
                    caption = caption.Replace(StringDecoder.DecodeString("", 4), StringDecoder.DecodeString("", 1))
                    caption = caption.Replace(StringDecoder.DecodeString("", 6), StringDecoder.DecodeString("", 8))
                    description = String.Format(StringDecoder.DecodeString("", 7), description, caption)
                Else
                    description = String.Format(StringDecoder.DecodeString("", 8), item.GetName(), description)
                End If
            Else
                description = item.GetName()
            End If

            NameLabel.Text = description

            ' Under the same flag, the final label is compared with fixed strings and swapped for
            ' localized text on an exact match; each test sees the result of the tests before it.
            If AppFlags.s Then
                If NameLabel.Text = StringDecoder.DecodeString("", 7) Then
                    NameLabel.Text = StringDecoder.DecodeString("", 6)
                End If
                If NameLabel.Text = StringDecoder.DecodeString("", 7) Then
                    NameLabel.Text = StringDecoder.DecodeString("", 6)
                End If
                If NameLabel.Text = StringDecoder.DecodeString("", 7) Then
                    NameLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 2562)
                End If
                If NameLabel.Text = StringDecoder.DecodeString("", 6) Then
                    NameLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 2563)
                End If
                If NameLabel.Text = StringDecoder.DecodeString("", 0) Then
                    NameLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 2564)
                End If
                If NameLabel.Text = StringDecoder.DecodeString("", 2) Then
                    NameLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 2565)
                End If
                If NameLabel.Text = StringDecoder.DecodeString("", 5) Then
                    NameLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 8), 2566)
                End If
                If NameLabel.Text = StringDecoder.DecodeString("", 3) Then
                    NameLabel.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 2567)
                End If
            End If

            Dim value As String
            Dim II As String
            Dim III As String
            Dim unit As String = GetUnit(item)
            ' Temperatures show each value with its Fahrenheit form, value × 1.8 + 32, so 40 also
            ' shows 104; the other kinds pair each value with the unit from GetUnit.
            If item.GetKind() = ItemFlags.Temperature Then
                value = String.Format(StringDecoder.DecodeString("", 3), item.GetValue(), item.GetValue() * 1.8 + 32)
                II = String.Format(StringDecoder.DecodeString("", 0), item.GetMinimum(), item.GetMinimum() * 1.8 + 32)
                III = String.Format(StringDecoder.DecodeString("", 4), item.GetMaximum(), item.GetMaximum() * 1.8 + 32)
            Else
                value = String.Format(StringDecoder.DecodeString("", 2), item.GetValue(), unit)
                II = String.Format(StringDecoder.DecodeString("", 0), item.GetMinimum(), unit)
                III = String.Format(StringDecoder.DecodeString("", 1), item.GetMaximum(), unit)
            End If

            CurrentEdit.Text = value
            MinEdit.Text = II
            MaxEdit.Text = III
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlisted kinds fall to Case Else and get a localized text; kinds that return an empty string
    ''' make UpdateRow show the bare name.
    ''' </summary>
    Private Shared Function GetDescription(item As ReportItem) As String
        Select Case item.GetKind()
            Case ItemFlags.Current
                Return ""
            Case ItemFlags.Factor
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1389)
            Case ItemFlags.Clock
                Return ""
            Case ItemFlags.FanSpeed
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1390)
            Case ItemFlags.Level
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1391)
            Case ItemFlags.Capacity
                Return ""
            Case ItemFlags.Data
                Return ""
            Case ItemFlags.Load
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1392)
            Case ItemFlags.Control
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1393)
            Case ItemFlags.Temperature
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1322)
            Case ItemFlags.Voltage
                Return ""
            Case ItemFlags.Power
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1394)
            Case Else
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1395)
        End Select
    End Function

    ''' <summary>
    ''' Kinds without a unit, and any kind not listed, return an empty string.
    ''' </summary>
    Private Shared Function GetUnit(item As ReportItem) As String
        Select Case item.GetKind()
            Case ItemFlags.Current
                Return StringDecoder.DecodeString("", 2)
            Case ItemFlags.Factor
                Return ""
            Case ItemFlags.Clock
                Return StringDecoder.DecodeString("", 7)
            Case ItemFlags.FanSpeed
                Return Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1396)
            Case ItemFlags.Level
                Return ""
            Case ItemFlags.Capacity
                Return StringDecoder.DecodeString("", 5)
            Case ItemFlags.Data
                Return ""
            Case ItemFlags.Load
                Return StringDecoder.DecodeString("", 4)
            Case ItemFlags.Control
                Return ""
            Case ItemFlags.Temperature
                Return StringDecoder.DecodeString("", 1)
            Case ItemFlags.Voltage
                Return StringDecoder.DecodeString("", 3)
            Case ItemFlags.Power
                Return StringDecoder.DecodeString("", 8)
            Case Else
                Return ""
        End Select
    End Function

End Class
