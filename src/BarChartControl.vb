Imports System.Windows.Forms
Imports System.Drawing
Imports System

Partial Public Class BarChartControl
    Inherits UserControl

    Private Const ONE_BAR_WIDTH As Integer = 120
    Private Const MAX_CELS As Integer = 100
    Private Const BAR_LEFT_MARGIN As Integer = 10

    Private diskIndicator As Image

    Private barWidth As Integer

    Private barHeight As Integer

    ''' <summary>
    ''' Диск для которого рисуем график производительности
    ''' </summary>
    Private driveRef As ReadingSet

    ''' <summary>
    ''' Самое максимальное время диска за период (в милисекундах)
    ''' </summary>
    Private maxTime As Single = 500

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetData(ByVal drive As ReadingSet)
        Me.driveRef = drive
        Me.Invalidate()
    End Sub

    Private Sub SmartControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If Me.DesignMode Then
            Return
        End If

        If diskIndicator Is Nothing Then
            diskIndicator = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("–_x™ž’wvfr¥B¢–‹s$&%", 2))

            barWidth = diskIndicator.Width

            barHeight = diskIndicator.Height
        End If

        If (driveRef Is Nothing) Then
            Return
        End If

        Dim smallFont As Font = New Font(FontFamily.GenericSansSerif, 7)

        Dim g As Graphics = e.Graphics

        Dim showInPercent As Boolean = SettingsStore.GetValue(Of Boolean)(StringDecoder.DecodeString("–_x™ž’whŠ!767805/", 8), False)

        For i As Integer = 0 To Me.driveRef.Readings().Length - 1
            Dim pos As New Point(30 + BarChartControl.MAX_CELS * i, 40)

            Dim lastTime As Integer = Me.driveRef.MeanWriteTime()

            Dim writeTime As Single = Me.driveRef.Readings()(i).WriteTime()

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

            If driveRef.Readings()(i).Temperature() IsNot Nothing Then
                Dim avgTemp As String = If(showInPercent, String.Concat(BarChartControl.ConvertGradusCelsuisToFahrenheit(driveRef.Readings()(i).Temperature().Current()), StringDecoder.DecodeString("´", 3)), String.Concat(CInt(Fix(driveRef.Readings()(i).Temperature().Current())), StringDecoder.DecodeString("µ¤", 0)))

                textTime = String.Concat(textTime, StringDecoder.DecodeString("µ¤", 1), avgTemp)
            End If

            Dim labelWidth As Integer = TextMeasure.TextWidth(smallFont, textTime)

            g.DrawString(textTime, smallFont, labelBrush, pos.X + 20 - labelWidth \ 2, pos.Y - 23)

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

            Dim lastTimeY As Single

            If lastTime <= maxTime Then
                lastTimeY = pos.Y + Me.barHeight - lastTime * Me.barHeight / maxTime
                g.DrawLine(Pens.Black, pos.X + 7, lastTimeY, pos.X + Me.barWidth \ 2, lastTimeY)
            End If

            measureStep = Me.barHeight \ 6

            For k As Integer = 0 To 6
                Dim measureValue As Integer = (k * 120 \ 6)
                Dim measureText As String = If(showInPercent, ConvertGradusCelsuisToFahrenheit(measureValue).ToString(), measureValue.ToString())


                If (k = 0) Then
                    measureText += If(showInPercent, StringDecoder.DecodeString("¤±¤", 5), StringDecoder.DecodeString("•±¤", 1))
                End If

                g.DrawString(measureText, smallFont, measureBrush, pos.X + Me.barWidth + 7, Me.barHeight + pos.Y - measureStep * k - 5)
            Next

            lastTimeY = CInt(Fix(pos.Y + Me.barHeight - writeTime * Me.barHeight / maxTime))
            Dim lastTimeX As Integer = pos.X + barWidth \ 2 + 2
            Using barPen As New Pen(Color.Black, 6)
                g.DrawLine(barPen, lastTimeX, pos.Y + Me.barHeight, lastTimeX, lastTimeY)
            End Using

            If driveRef.Readings()(i).Temperature() IsNot Nothing Then
                Dim measureValue As Single = driveRef.Readings()(i).Temperature().Current()

                lastTimeY = pos.Y + Me.barHeight - driveRef.Readings()(i).Temperature().Highest() * Me.barHeight / 120.0F

                g.DrawLine(Pens.Red, pos.X + Me.barWidth \ 2 + 5, lastTimeY, pos.X + barWidth - 4, lastTimeY)

                Dim labelText As Single = If(showInPercent, ConvertGradusCelsuisToFahrenheit(driveRef.Readings()(i).Temperature().Highest()), driveRef.Readings()(i).Temperature().Highest())

                g.DrawString(labelText.ToString(), smallFont, Brushes.Red, pos.X + barWidth - 4, lastTimeY - 12)

                lastTimeY = pos.Y + Me.barHeight - driveRef.Readings()(i).Temperature().Lowest() * Me.barHeight / 120.0F

                g.DrawLine(Pens.Green, pos.X + Me.barWidth \ 2 + 5, lastTimeY, pos.X + barWidth - 4, lastTimeY)

                labelText = If(showInPercent, ConvertGradusCelsuisToFahrenheit(driveRef.Readings()(i).Temperature().Lowest()), driveRef.Readings()(i).Temperature().Lowest())

                g.DrawString(labelText.ToString(), smallFont, Brushes.Green, pos.X + barWidth - 4, lastTimeY)

                ' temp
                Dim tempMeassure As Single = If(measureValue <= 120, measureValue, 120)

                lastTimeY = CInt(Fix(pos.Y + Me.barHeight - tempMeassure * Me.barHeight / 120.0F))

                lastTimeX = pos.X + barWidth \ 2 + 4

                Using tempPen As New Pen(Color.Red, 2)
                    g.DrawLine(tempPen, lastTimeX, pos.Y + Me.barHeight, lastTimeX, lastTimeY)
                End Using
            End If
        Next
        smallFont.Dispose()
    End Sub

    Private Shared Function ConvertGradusCelsuisToFahrenheit(ByVal value As Single) As Integer
        Return CInt(Fix(value * 9.0 / 5.0 + 32.0))
    End Function

    Private Sub Form_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using infoForm As New InfoDialog()
            infoForm.ShowDialog()
        End Using
    End Sub
End Class
