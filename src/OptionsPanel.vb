' Form on BaseForm2 whose three links act on a list of entries. One link removes the selected
' entry, one replaces the whole list with what SystemHelper.GetDeviceEntries returns for the
' selected entry's text, and one shows AboutForm modally. The constructor sets the link, banner
' and caption texts from Localizator.SG.Tr before it attaches the click handlers.
Partial Public Class OptionsPanel
    Inherits BaseForm2

    Public Sub New()
        Me.InitializeComponent()
        Me.ApplyLocalizedText()
        AddHandler Me.lnkDelete.LinkClicked, AddressOf Me.DeleteEntry
        AddHandler Me.lnkScan.LinkClicked, AddressOf Me.ScanDevices
        AddHandler Me.lnkAbout.LinkClicked, AddressOf Me.ShowAbout
    End Sub

    Private Sub DeleteEntry(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        ' With no selection SelectedIndex is -1, so the click does nothing.
        If Me.lstEntries.SelectedIndex >= 0 Then Me.lstEntries.Items.RemoveAt(Me.lstEntries.SelectedIndex)
    End Sub

    ' Lists the devices of the class named by the chosen entry.
    Private Sub ScanDevices(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Try
            Dim entries As ArrayList = SystemHelper.GetDeviceEntries(CStr(Me.lstEntries.SelectedItem))
            ' The list is cleared only after GetDeviceEntries returns. On an exception the old
            ' entries stay, and the error is logged and shown.
            Me.lstEntries.Items.Clear()
            Me.lstEntries.Items.AddRange(entries.ToArray())
        Catch ex As Exception
            ErrorLogger.Log(ex)
            MessageBoxHelper.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub ShowAbout(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Using about As New AboutForm()
            about.ShowDialog(Me)
        End Using
    End Sub

    Public Sub ApplyLocalizedText()
        Me.TopBanner.Text = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
        Me.lnkDelete.Text = Localizator.SG.Tr("Delete", 1589, New Object() {})
        Me.lnkScan.Text = Localizator.SG.Tr("Scan", 1298, New Object() {})
        MyBase.Caption = Localizator.SG.Tr(Localizator.SG.Tr("DeviceManager", 1751, New Object() {}), 1751, New Object() {})
    End Sub

End Class
