Partial Public Class OptionsPanel
    Inherits BaseForm2

    Public Sub New()
        Me.InitializeComponent()
        Me.ApplyLocalizedText()
    End Sub

    Public Sub ApplyLocalizedText()
        Me.TopBanner.Text = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
        Me.cxButton1.Text = Localizator.SG.Tr("Delete", 1589, New Object() {})
        Me.cxButton2.Text = Localizator.SG.Tr("Scan", 1298, New Object() {})
        MyBase.c = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
    End Sub

End Class
