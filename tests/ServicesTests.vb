Imports System.ServiceProcess
Imports Microsoft.Win32

Public Class ServicesTests
    Implements IDisposable

    ''' <summary>
    ''' The trailing backslash lets service names be appended directly.
    ''' </summary>
    Private Const ServicesKey As String = "SYSTEM\CurrentControlSet\Services\"
    ''' <summary>
    ''' Unique names give each test instance two new services, which the constructor creates and
    ''' Dispose deletes.
    ''' </summary>
    Private ReadOnly running As String = "svctest" & Guid.NewGuid().ToString("N")
    Private ReadOnly stopped As String = "svctest" & Guid.NewGuid().ToString("N")

    Public Sub New()
        ' Start value 2 is automatic and 3 is manual; 4, checked below, is disabled.
        MakeService(running, 2, "/usr/bin/env", ServiceControllerStatus.Running)
        MakeService(stopped, 3, "/nonexistent/tool.exe", ServiceControllerStatus.Stopped)
    End Sub

    Private Shared Sub MakeService(name As String, start As Integer, path As String, status As ServiceControllerStatus)
        Using key = Registry.LocalMachine.CreateSubKey(ServicesKey & name)
            key.SetValue("DisplayName", "Test " & name)
            key.SetValue("Start", start, RegistryValueKind.DWord)
            key.SetValue("ImagePath", path)
            key.SetValue("Status", CInt(status), RegistryValueKind.DWord)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passing False means a key that is already gone does not throw.
        Registry.LocalMachine.DeleteSubKeyTree(ServicesKey & running, False)
        Registry.LocalMachine.DeleteSubKeyTree(ServicesKey & stopped, False)
    End Sub

    <Fact>
    Public Sub PopulateServicesListsStatusStartTypePathAndDate()
        Using list As New ListView(), images As New ImageList()
            ' Call is needed because a Visual Basic statement cannot begin with New.
            Call New ConfigurationChecker().PopulateServices(list, images)
            ' Sub-items 1 to 4 of the row shown for a service are its status, start type, path and
            ' file date.
            Dim row = Function(name As String) list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Test " & name).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Take(4).Select(Function(s) s.Text)
            ' The date is the last write date of the image file, in the short date format.
            Assert.Equal({"Running", "Automatic", "/usr/bin/env", IO.File.GetLastWriteTime("/usr/bin/env").Date.ToShortDateString()}, row(running))
            ' The program's status text for a stopped service is "Disabled" (GetStatusText); a missing file has no date.
            Assert.Equal({"Disabled", "Manual", "/nonexistent/tool.exe", ""}, row(stopped))
        End Using
    End Sub

    <Fact>
    Public Sub InvokeWmiMethodStopsRunningServiceAndReportsItsCodes()
        Assert.Equal("SERVICE_ALREADY_RUNNING", WmiErrorMapper.InvokeWmiMethod(running, "Test " & running, WmiErrorMapper.ServiceMethod.StartService, WmiErrorMapper.StartModeChange.None))
        Assert.Equal("ACCESS_OK", WmiErrorMapper.InvokeWmiMethod(running, "Test " & running, WmiErrorMapper.ServiceMethod.StopService, WmiErrorMapper.StartModeChange.None))
        Assert.Equal(ServiceControllerStatus.Stopped, New ServiceController(running).Status)
        ' An unknown service gives "UNKNOW_ERROR", spelled as the program returns it.
        Assert.Equal("UNKNOW_ERROR", WmiErrorMapper.InvokeWmiMethod("missing" & running, "%", WmiErrorMapper.ServiceMethod.StopService, WmiErrorMapper.StartModeChange.None))
    End Sub

    <Fact>
    Public Sub InvokeWmiMethodWithStartModeChangesStartModeOnly()
        ' With a start mode change, only the Start value is rewritten to 4, and the service stays
        ' stopped.
        Assert.Equal("ACCESS_OK", WmiErrorMapper.InvokeWmiMethod(stopped, "Test " & stopped, WmiErrorMapper.ServiceMethod.StartService, WmiErrorMapper.StartModeChange.Disabled))
        Assert.Equal(4, CInt(Registry.GetValue("HKEY_LOCAL_MACHINE\" & ServicesKey & stopped, "Start", 0)))
        Assert.Equal(ServiceControllerStatus.Stopped, New ServiceController(stopped).Status)
    End Sub

    <Fact>
    Public Sub StopServiceStopsRunningService()
        ' StopService returns True and the service ends up stopped.
        Assert.True(SystemHelper.StopService(running))
        Assert.Equal(ServiceControllerStatus.Stopped, New ServiceController(running).Status)
    End Sub

End Class
