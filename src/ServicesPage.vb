Imports System.ServiceProcess

''' <summary>
''' The Services page: the list ConfigurationChecker.PopulateServices fills when the page loads; its menu starts,
''' stops, pauses and resumes the chosen service and sets its start mode (WmiErrorMapper, showing the message it
''' returns), stops it through SystemHelper and lists the services through WMI (ConfigurationChecker.Populate).
''' </summary>
Public Class ServicesPage
    Inherits UserControl
    Implements IContentPage

    ''' <summary>
    ''' Fills the list both when the page loads and from the List through WMI menu item.
    ''' </summary>
    Private ReadOnly checker As New ConfigurationChecker()
    Private ReadOnly serviceList As New ListView()
    Private ReadOnly icons As New ImageList()

    Public Sub New()
        serviceList.Dock = DockStyle.Fill
        serviceList.View = View.Details
        serviceList.FullRowSelect = True
        serviceList.MultiSelect = False
        ' Seven columns at 130 pixels each; SelectedService reads only the first, matching it
        ' against service display names.
        For Each caption In {"Service", "Status", "Startup type", "Path", "Date", "Start", "Description"}
            serviceList.Columns.Add(caption, 130)
        Next
        Dim menu As New ContextMenuStrip()
        menu.Items.Add("Refresh", Nothing, Sub() LoadContent())
        ' The four state items each pass their own ServiceMethod with StartModeChange.None.
        menu.Items.Add("Start", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.StartService, WmiErrorMapper.StartModeChange.None))
        menu.Items.Add("Stop", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.StopService, WmiErrorMapper.StartModeChange.None))
        menu.Items.Add("Pause", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.PauseService, WmiErrorMapper.StartModeChange.None))
        menu.Items.Add("Resume", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.ResumeService, WmiErrorMapper.StartModeChange.None))
        Dim modes As New ToolStripMenuItem("Start mode")
        ' Every start-mode item passes StartService together with the chosen StartModeChange, and
        ' the pair goes to WmiErrorMapper.InvokeWmiMethod unchanged.
        modes.DropDownItems.Add("Manual", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.StartService, WmiErrorMapper.StartModeChange.Manual))
        modes.DropDownItems.Add("System", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.StartService, WmiErrorMapper.StartModeChange.System))
        modes.DropDownItems.Add("Automatic", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.StartService, WmiErrorMapper.StartModeChange.Automatic))
        modes.DropDownItems.Add("Disabled", Nothing, Sub() RunWmi(WmiErrorMapper.ServiceMethod.StartService, WmiErrorMapper.StartModeChange.Disabled))
        menu.Items.Add(modes)
        menu.Items.Add("Stop and wait", Nothing, AddressOf StopAndWait)
        ' Refills the same list and icons through checker.Populate instead of PopulateServices.
        menu.Items.Add("List through WMI", Nothing, Sub() checker.Populate(serviceList, icons))
        serviceList.ContextMenuStrip = menu
        Controls.Add(serviceList)
    End Sub

    Public Property IsLoading As Boolean Implements IContentPage.IsLoading

    Public Sub LoadContent() Implements IContentPage.LoadContent
        ' Both RunWmi and StopAndWait end here, so the list reloads after each change.
        checker.PopulateServices(serviceList, icons)
    End Sub

    Public Sub ApplyLocalization() Implements IContentPage.ApplyLocalization
    End Sub

    Private Function SelectedService() As ServiceController
        If serviceList.SelectedItems.Count = 0 Then Return Nothing
        ' The list holds no service objects, so the selected row's text is matched against every
        ' installed service's display name; the first match wins, and no match gives Nothing.
        Return ServiceController.GetServices().FirstOrDefault(Function(s) s.DisplayName = serviceList.SelectedItems(0).Text)
    End Function

    Private Sub RunWmi(method As WmiErrorMapper.ServiceMethod, mode As WmiErrorMapper.StartModeChange)
        Dim service = SelectedService()
        ' With no selection or no matching service, nothing is run and the list is not reloaded.
        If service Is Nothing Then Return
        ' Shows whatever text InvokeWmiMethod returns, captioned with the service's display name,
        ' before reloading.
        MessageBox.Show(WmiErrorMapper.InvokeWmiMethod(service.ServiceName, service.DisplayName, method, mode), service.DisplayName)
        LoadContent()
    End Sub

    Private Sub StopAndWait(sender As Object, e As EventArgs)
        Dim service = SelectedService()
        If service Is Nothing Then Return
        ' SystemHelper takes the service's internal name, not the display name the list shows.
        SystemHelper.StopService(service.ServiceName)
        ' The list is reloaded with no message, unlike RunWmi.
        LoadContent()
    End Sub

End Class
