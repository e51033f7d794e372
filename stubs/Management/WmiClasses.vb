' Stands in for WMI's providers (not here): Win32_Process from this machine's /proc, Win32_Service from the
' service manager stand-in (System.ServiceProcess.ServiceController), whose methods return WMI's result codes.
' Any other class gives WMI's "Invalid class".
Imports System.IO
Imports System.ServiceProcess
Imports Microsoft.Win32

Namespace System.Management

    Friend Module WmiClasses

        Private ReadOnly StartModes As String() = {"Boot", "System", "Auto", "Manual", "Disabled"}
        Private ReadOnly States As String() = {"", "Stopped", "Start Pending", "Stop Pending", "Running", "Continue Pending", "Pause Pending", "Paused"}

        Function GetInstances(className As String) As List(Of ManagementObject)
            Select Case className.ToLowerInvariant()
                Case "win32_process"
                    Dim boot = File.ReadAllLines("/proc/stat").First(Function(l) l.StartsWith("btime ")).Substring(6)
                    Dim bootTime = DateTimeOffset.FromUnixTimeSeconds(CLng(boot)).LocalDateTime
                    Return Directory.GetDirectories("/proc").Select(AddressOf Path.GetFileName).Where(Function(n) n.All(AddressOf Char.IsDigit)).Select(Function(n) ReadProcess(n, bootTime)).Where(Function(o) o IsNot Nothing).ToList()
                Case "win32_service"
                    Return ServiceController.GetServices().Select(AddressOf ReadService).ToList()
            End Select
            Throw New ManagementException(ManagementStatus.InvalidClass)
        End Function

        Private Function ReadProcess(pid As String, bootTime As DateTime) As ManagementObject
            Try
                Dim stat = File.ReadAllText("/proc/" & pid & "/stat")
                Dim name = stat.Substring(stat.IndexOf("("c) + 1, stat.LastIndexOf(")"c) - stat.IndexOf("("c) - 1)
                Dim fields = stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)
                Dim nice = CInt(fields(16))
                ' Only these properties are set, so reading any other Win32_Process property, such
                ' as ThreadCount, throws Not found, though WMI has it.
                Dim instance As New ManagementObject("Win32_Process")
                instance.Properties("ProcessId") = CUInt(pid)
                instance.Properties("ParentProcessId") = CUInt(fields(1))
                instance.Properties("Name") = name
                instance.Properties("CommandLine") = File.ReadAllText("/proc/" & pid & "/cmdline").Replace(ChrW(0), " ").Trim()
                instance.Properties("Priority") = CUInt(If(nice >= 15, 4, If(nice >= 5, 6, If(nice >= -2, 8, If(nice >= -8, 10, If(nice >= -15, 13, 24))))))
                instance.Properties("WorkingSetSize") = CULng(fields(21)) * CULng(Environment.SystemPageSize)
                instance.Properties("CreationDate") = ManagementDateTimeConverter.ToDmtfDateTime(bootTime.AddSeconds(CLng(fields(19)) / 100))
                instance.Properties("ExecutablePath") = Nothing
                Try
                    instance.Properties("ExecutablePath") = Process.GetProcessById(CInt(pid)).MainModule.FileName
                Catch
                End Try
                Return instance
            Catch
                Return Nothing
            End Try
        End Function

        Private Function ReadService(controller As ServiceController) As ManagementObject
            Dim service As New ManagementObject("Win32_Service")
            service.Properties("Name") = controller.ServiceName
            service.Properties("DisplayName") = controller.DisplayName
            service.Properties("State") = States(controller.Status)
            service.Properties("Started") = controller.Status <> ServiceControllerStatus.Stopped
            service.Properties("StartMode") = StartModes.ElementAtOrDefault(CInt(ServiceValue(controller.ServiceName, "Start", 3)))
            service.Properties("PathName") = ServiceValue(controller.ServiceName, "ImagePath", Nothing)
            Return service
        End Function

        Function Invoke(instance As ManagementObject, methodName As String, args As Object()) As Object
            ' Win32_Process has no methods here, so calls such as Terminate or GetOwner, which WMI
            ' provides, throw Not found.
            If instance.ClassName <> "Win32_Service" Then Throw New ManagementException(ManagementStatus.NotFound)
            Dim controller As New ServiceController(CStr(instance("Name")))
            Dim state = controller.Status
            Select Case methodName.ToLowerInvariant()
                Case "startservice"
                    If state <> ServiceControllerStatus.Stopped Then Return 10UI
                    If CInt(ServiceValue(controller.ServiceName, "Start", 3)) = 4 Then Return 14UI
                    controller.Start()
                Case "stopservice"
                    If state = ServiceControllerStatus.Stopped Then Return 5UI
                    controller.Stop()
                Case "pauseservice"
                    If state = ServiceControllerStatus.Stopped Then Return 5UI
                    If state = ServiceControllerStatus.Paused Then Return 24UI
                    controller.Pause()
                Case "resumeservice"
                    If state = ServiceControllerStatus.Stopped Then Return 5UI
                    controller.Continue()
                Case "changestartmode"
                    Dim mode = Array.FindIndex({"Boot", "System", "Automatic", "Manual", "Disabled"}, Function(m) String.Equals(m, CStr(args(0)), StringComparison.OrdinalIgnoreCase))
                    If mode < 0 Then Return 21UI
                    ' The mode is written straight to the service's Start value in the registry,
                    ' while WMI makes the change through the service control manager.
                    Registry.SetValue(ServiceValueKey & controller.ServiceName, "Start", mode, RegistryValueKind.DWord)
                ' Other Win32_Service methods that WMI offers, such as Delete or
                ' InterrogateService, throw Not found here.
                Case Else
                    Throw New ManagementException(ManagementStatus.NotFound)
            End Select
            Return 0UI
        End Function

        ' Each read opens and closes the key: Mono's emulated registry loses the values of a key handle
        ' when another handle of the same key is closed.
        Private ReadOnly ServiceValueKey As String = "HKEY_LOCAL_MACHINE\" & ServiceController.ServicesKey & "\"

        Private Function ServiceValue(name As String, valueName As String, fallback As Object) As Object
            Return Registry.GetValue(ServiceValueKey & name, valueName, fallback)
        End Function

    End Module

End Namespace
