Public Class SensorPanelHost
    Inherits ContainerPanel

    Private ReadOnly itemPanel As GroupedItemPanel

    Public Sub New(data As ReportData)
        MyBase.New()

        Element = Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1043)

        Dim chipsets(0) As BaseForm2
        itemPanel = New GroupedItemPanel(data)
        chipsets(0) = itemPanel
        SetChildren(chipsets)

        HasLoadOnce = False
    End Sub

    Public Sub UpdateSensors(data As ReportData)
        itemPanel.UpdateRows(data)
    End Sub

End Class
