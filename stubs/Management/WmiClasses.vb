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
                Dim f = stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)
                Dim nice = CInt(f(16))
                Dim o As New ManagementObject("Win32_Process")
                o.Properties("ProcessId") = CUInt(pid)
                o.Properties("ParentProcessId") = CUInt(f(1))
                o.Properties("Name") = name
                o.Properties("CommandLine") = File.ReadAllText("/proc/" & pid & "/cmdline").Replace(ChrW(0), " ").Trim()
                o.Properties("Priority") = CUInt(If(nice >= 15, 4, If(nice >= 5, 6, If(nice >= -2, 8, If(nice >= -8, 10, If(nice >= -15, 13, 24))))))
                o.Properties("WorkingSetSize") = CULng(f(21)) * CULng(Environment.SystemPageSize)
                o.Properties("CreationDate") = ManagementDateTimeConverter.ToDmtfDateTime(bootTime.AddSeconds(CLng(f(19)) / 100))
                o.Properties("ExecutablePath") = Nothing
                Try
                    o.Properties("ExecutablePath") = Process.GetProcessById(CInt(pid)).MainModule.FileName
                Catch
                End Try
                Return o
            Catch
                Return Nothing
            End Try
        End Function

        Private Function ReadService(sc As ServiceController) As ManagementObject
            Dim o As New ManagementObject("Win32_Service")
            o.Properties("Name") = sc.ServiceName
            o.Properties("DisplayName") = sc.DisplayName
            o.Properties("State") = States(sc.Status)
            o.Properties("Started") = sc.Status <> ServiceControllerStatus.Stopped
            o.Properties("StartMode") = StartModes.ElementAtOrDefault(CInt(ServiceValue(sc.ServiceName, "Start", 3)))
            o.Properties("PathName") = ServiceValue(sc.ServiceName, "ImagePath", Nothing)
            Return o
        End Function

        Function Invoke(o As ManagementObject, methodName As String, args As Object()) As Object
            If o.ClassName <> "Win32_Service" Then Throw New ManagementException(ManagementStatus.NotFound)
            Dim sc As New ServiceController(CStr(o("Name")))
            Dim state = sc.Status
            Select Case methodName.ToLowerInvariant()
                Case "startservice"
                    If state <> ServiceControllerStatus.Stopped Then Return 10UI
                    If CInt(ServiceValue(sc.ServiceName, "Start", 3)) = 4 Then Return 14UI
                    sc.Start()
                Case "stopservice"
                    If state = ServiceControllerStatus.Stopped Then Return 5UI
                    sc.Stop()
                Case "pauseservice"
                    If state = ServiceControllerStatus.Stopped Then Return 5UI
                    If state = ServiceControllerStatus.Paused Then Return 24UI
                    sc.Pause()
                Case "resumeservice"
                    If state = ServiceControllerStatus.Stopped Then Return 5UI
                    sc.Continue()
                Case "changestartmode"
                    Dim mode = Array.FindIndex({"Boot", "System", "Automatic", "Manual", "Disabled"}, Function(m) String.Equals(m, CStr(args(0)), StringComparison.OrdinalIgnoreCase))
                    If mode < 0 Then Return 21UI
                    Registry.SetValue(ServiceValueKey & sc.ServiceName, "Start", mode, RegistryValueKind.DWord)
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
