' Draws one panel per reading in a ReadingSet. Each panel shows a disk image with a black
' write-time bar against a millisecond scale on its left. When the reading has a temperature, it
' adds a red current-temperature bar and red/green highest/lowest marks against a 0–120 °C scale
' on its right. SetData only stores the set and invalidates, so all drawing happens in the paint
' handler. The image loaded on the first paint sets barWidth and barHeight, which every coordinate
' depends on. Clicking the control opens an InfoDialog.
Imports System.Windows.Forms
Imports System.Drawing
Imports System

Partial Public Class BarChartControl
    Inherits UserControl

    Private Const ONE_BAR_WIDTH As Integer = 120
    Private Const BAR_SPACING As Integer = 100
    Private Const BAR_LEFT_MARGIN As Integer = 10

    ''' <summary>
    ''' Loaded on the first paint outside the designer, and its size then fixes barWidth and
    ''' barHeight.
    ''' </summary>
    Private diskIndicator As Image

    Private barWidth As Integer

    Private barHeight As Integer

    ''' <summary>
    ''' Диск для которого рисуем график производительности
    ''' </summary>
    Private diskReadings As ReadingSet

    ''' <summary>
    ''' Самое максимальное время диска за период (в милисекундах)
    ''' </summary>
    Private maxTime As Single = 500

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Replaces any earlier set, and passing Nothing makes later paints draw nothing.
    ''' </summary>
    Public Sub SetData(ByVal diskReadings As ReadingSet)
        Me.diskReadings = diskReadings
        Me.Invalidate()
    End Sub

    Private Sub SmartControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' In the designer nothing is drawn and the resource image is not loaded.
        If Me.DesignMode Then
            Return
        End If

        ' The image is loaded before the readings check, so the sizes are known even while no data
        ' is set.
        If diskIndicator Is Nothing Then
            diskIndicator = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("–_x™ž’wvfr¥B¢–‹s$&%", 2))

            barWidth = diskIndicator.Width

            barHeight = diskIndicator.Height
        End If

        If (diskReadings Is Nothing) Then
            Return
        End If

        Dim smallFont As Font = New Font(FontFamily.GenericSansSerif, 7)

        Dim g As Graphics = e.Graphics

        Dim showFahrenheit As Boolean = SettingsStore.GetValue(Of Boolean)(StringDecoder.DecodeString("–_x™ž’whŠ!767805/", 8), False)

        For i As Integer = 0 To Me.diskReadings.Readings().Length - 1
            ' Panels sit 100 pixels apart with a fixed top of 40, so panel i = 2 starts at x =
            ' 230.
            Dim pos As New Point(30 + BarChartControl.BAR_SPACING * i, 40)

            Dim meanWriteTime As Integer = Me.diskReadings.MeanWriteTime()

            Dim writeTime As Single = Me.diskReadings.Readings()(i).WriteTime()

            ' Raises the scale top to the next multiple of 500 above the write time: 730 gives
            ' 1000, and exactly 1000 gives 1500. Because maxTime is a field, it stays raised for
            ' later readings and paints.
            If (maxTime < writeTime) Then
                maxTime = writeTime - writeTime Mod 500 + 500
            End If

            g.DrawImage(Me.diskIndicator, pos)

            Dim labelBrush As Brush = Brushes.Black

            Dim indexBrush As Brush = Brushes.Gray

            Dim measureBrush As Brush = Brushes.Gray

            Dim indexFont As Font = New Font(Me.Font, FontStyle.Bold)

            g.DrawString(String.Concat(Localizator.SG.Tr(StringDecoder.DecodeString("±–«°¬º­·­,-°°¹£°°°", 4), 1385), StringDecoder.DecodeString("µ¤", 5), (i + 1).ToString), indexFont, labelBrush, pos.X, pos.Y - 35)
            indexFont.Dispose()

            Dim textTime As String = String.Concat(writeTime, StringDecoder.DecodeString("µ", 2))

            If diskReadings.Readings()(i).Temperature() IsNot Nothing Then
                Dim temperatureText As String = If(showFahrenheit, String.Concat(BarChartControl.ConvertCelsiusToFahrenheit(diskReadings.Readings()(i).Temperature().Current()), StringDecoder.DecodeString("´", 3)), String.Concat(CInt(Fix(diskReadings.Readings()(i).Temperature().Current())), StringDecoder.DecodeString("µ¤", 0)))

                textTime = String.Concat(textTime, StringDecoder.DecodeString("µ¤", 1), temperatureText)
            End If

            Dim labelWidth As Integer = TextMeasure.TextWidth(smallFont, textTime)

            g.DrawString(textTime, smallFont, labelBrush, pos.X + 20 - labelWidth \ 2, pos.Y - 23)

            ' Six labels from 0 to maxTime in fifths are spaced barHeight/5 apart from the bottom,
            ' so with maxTime 500 they read 0, 100, …, 500, and only the 0 label gets the unit
            ' suffix.
            Dim measureStep As Integer = Me.barHeight \ 5

            For k As Integer = 0 To 5
                Dim measureValue As Single = (k * maxTime / 5)
                Dim measureText As String = measureValue.ToString()

                If (k = 0) Then
                    measureText = measureText + Localizator.SG.Tr(StringDecoder.DecodeString("•±¤", 1), 1386)
                End If

                Dim measureLabelWidth As Integer = TextMeasure.TextWidth(smallFont, measureText)

                g.DrawString(measureText, smallFont, indexBrush, pos.X - measureLabelWidth, Me.barHeight + pos.Y - measureStep * k - 5)
            Next

            Dim lineY As Single

            ' The mean marker is skipped when the mean lies above the scale top, where it would
            ' fall above the image.
            If meanWriteTime <= maxTime Then
                lineY = pos.Y + Me.barHeight - meanWriteTime * Me.barHeight / maxTime
                g.DrawLine(Pens.Black, pos.X + 7, lineY, pos.X + Me.barWidth \ 2, lineY)
            End If

            measureStep = Me.barHeight \ 6

            ' The temperature scale is fixed at 0–120 Celsius in steps of 20, and in Fahrenheit
            ' the same heights read 32, 68, …, 248.
            For k As Integer = 0 To 6
                Dim measureValue As Integer = (k * 120 \ 6)
                Dim measureText As String = If(showFahrenheit, ConvertCelsiusToFahrenheit(measureValue).ToString(), measureValue.ToString())


                If (k = 0) Then
                    measureText += If(showFahrenheit, StringDecoder.DecodeString("¤±¤", 5), StringDecoder.DecodeString("•±¤", 1))
                End If

                g.DrawString(measureText, smallFont, measureBrush, pos.X + Me.barWidth + 7, Me.barHeight + pos.Y - measureStep * k - 5)
            Next

            ' With barHeight 200 and maxTime 1000, a 730 ms write draws from y 240 up to 40 + 200
            ' − 146 = 94.
            lineY = CInt(Fix(pos.Y + Me.barHeight - writeTime * Me.barHeight / maxTime))
            Dim lineX As Integer = pos.X + barWidth \ 2 + 2
            Using barPen As New Pen(Color.Black, 6)
                g.DrawLine(barPen, lineX, pos.Y + Me.barHeight, lineX, lineY)
            End Using

            If diskReadings.Readings()(i).Temperature() IsNot Nothing Then
                Dim currentTemp As Single = diskReadings.Readings()(i).Temperature().Current()

                ' The highest and lowest marks use the same 0–120 mapping as the right scale, with
                ' labels in the chosen unit.
                lineY = pos.Y + Me.barHeight - diskReadings.Readings()(i).Temperature().Highest() * Me.barHeight / 120.0F

                g.DrawLine(Pens.Red, pos.X + Me.barWidth \ 2 + 5, lineY, pos.X + barWidth - 4, lineY)

                Dim shownTemp As Single = If(showFahrenheit, ConvertCelsiusToFahrenheit(diskReadings.Readings()(i).Temperature().Highest()), diskReadings.Readings()(i).Temperature().Highest())

                g.DrawString(shownTemp.ToString(), smallFont, Brushes.Red, pos.X + barWidth - 4, lineY - 12)

                lineY = pos.Y + Me.barHeight - diskReadings.Readings()(i).Temperature().Lowest() * Me.barHeight / 120.0F

                g.DrawLine(Pens.Green, pos.X + Me.barWidth \ 2 + 5, lineY, pos.X + barWidth - 4, lineY)

                shownTemp = If(showFahrenheit, ConvertCelsiusToFahrenheit(diskReadings.Readings()(i).Temperature().Lowest()), diskReadings.Readings()(i).Temperature().Lowest())

                g.DrawString(shownTemp.ToString(), smallFont, Brushes.Green, pos.X + barWidth - 4, lineY)

                ' temp
                Dim cappedTemp As Single = If(currentTemp <= 120, currentTemp, 120)

                ' The current temperature is clamped to 120 so the red bar never rises above the
                ' top of its scale.
                lineY = CInt(Fix(pos.Y + Me.barHeight - cappedTemp * Me.barHeight / 120.0F))

                lineX = pos.X + barWidth \ 2 + 4

                Using tempPen As New Pen(Color.Red, 2)
                    g.DrawLine(tempPen, lineX, pos.Y + Me.barHeight, lineX, lineY)
                End Using
            End If
        Next
        smallFont.Dispose()
    End Sub

    ''' <summary>
    ''' Truncates toward zero, so 37.5 °C gives 99.5 and returns 99.
    ''' </summary>
    Private Shared Function ConvertCelsiusToFahrenheit(ByVal value As Single) As Integer
        Return CInt(Fix(value * 9.0 / 5.0 + 32.0))
    End Function

    Private Sub SmartControl_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Shown modally and disposed once closed.
        Using infoForm As New InfoDialog()
            infoForm.ShowDialog()
        End Using
    End Sub
End Class
