''' <summary>
''' Hosts one GroupedItemPanel built from a ReportData snapshot inside a ContainerPanel. Built from
''' a SensorReader, it rereads the sensors every second and pushes the data into the existing rows,
''' but only while it is its parent's first child control (index 0). The timer is disposed together
''' with the panel.
''' </summary>
Public Class SensorPanelHost
    Inherits ContainerPanel

    Private ReadOnly itemPanel As GroupedItemPanel
    Private ReadOnly refreshTimer As New Timer() With {.Interval = 1000}

    Public Sub New(data As ReportData)
        MyBase.New()

        HeaderText = Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1043)

        Dim chipsets(0) As BaseForm2
        itemPanel = New GroupedItemPanel(data)
        chipsets(0) = itemPanel
        SetChildren(chipsets)

        HasLoaded = False
    End Sub

    Public Sub New(reader As SensorReader)
        Me.New(reader.Read())
        AddHandler refreshTimer.Tick, Sub() If Parent IsNot Nothing AndAlso Parent.Controls.GetChildIndex(Me) = 0 Then UpdateSensors(reader.Read())
        AddHandler Disposed, Sub() refreshTimer.Dispose()
        refreshTimer.Start()
    End Sub

    Public Sub UpdateSensors(data As ReportData)
        itemPanel.UpdateRows(data)
    End Sub

End Class
