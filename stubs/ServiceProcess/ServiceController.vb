' Stands in for System.ServiceProcess.ServiceController (the Windows service manager, not here).
' The services are the keys under HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services; a service's
' running state is kept in its key, value "Status" (a ServiceControllerStatus number, Stopped when absent).
Imports Microsoft.Win32

Namespace System.ServiceProcess

    Public Class ServiceController
        Inherits ComponentModel.Component

        Public Const ServicesKey As String = "SYSTEM\CurrentControlSet\Services"

        Public Sub New(name As String)
            ServiceName = name
        End Sub

        Public ReadOnly Property ServiceName As String

        Public ReadOnly Property DisplayName As String
            Get
                Return CStr(ReadValue("DisplayName", ServiceName))
            End Get
        End Property

        ''' <summary>
        ''' Read from the registry on every access, unlike System.ServiceProcess.ServiceController,
        ''' whose Status keeps its value until Refresh is called.
        ''' </summary>
        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return CType(CInt(ReadValue("Status", ServiceControllerStatus.Stopped)), ServiceControllerStatus)
            End Get
        End Property

        Public Shared Function GetServices() As ServiceController()
            Using key = Registry.LocalMachine.OpenSubKey(ServicesKey)
                If key Is Nothing Then Return New ServiceController() {}
                Return key.GetSubKeyNames().Select(Function(n) New ServiceController(n)).ToArray()
            End Using
        End Function

        Public Sub Start()
            Change(Status = ServiceControllerStatus.Stopped AndAlso CInt(ReadValue("Start", 3)) <> 4, ServiceControllerStatus.Running, "start")
        End Sub

        Public Sub [Stop]()
            Change(Status <> ServiceControllerStatus.Stopped, ServiceControllerStatus.Stopped, "stop")
        End Sub

        Public Sub Pause()
            Change(Status = ServiceControllerStatus.Running, ServiceControllerStatus.Paused, "pause")
        End Sub

        Public Sub [Continue]()
            Change(Status <> ServiceControllerStatus.Stopped, ServiceControllerStatus.Running, "continue")
        End Sub

        ''' <summary>
        ''' The registry value goes straight to the target state with no pending state in between.
        ''' </summary>
        Private Sub Change(allowed As Boolean, target As ServiceControllerStatus, verb As String)
            If Not allowed Then Throw New InvalidOperationException(String.Format("Cannot {0} {1} service on computer '.'.", verb, ServiceName))
            Using key = OpenKey(True)
                key.SetValue("Status", CInt(target), RegistryValueKind.DWord)
            End Using
        End Sub

        Private Function ReadValue(name As String, fallback As Object) As Object
            Using key = OpenKey(False)
                Return key.GetValue(name, fallback)
            End Using
        End Function

        Private Function OpenKey(writable As Boolean) As RegistryKey
            Dim key = Registry.LocalMachine.OpenSubKey(ServicesKey & "\" & ServiceName, writable)
            If key Is Nothing Then Throw New InvalidOperationException(String.Format("Service {0} was not found on computer '.'.", ServiceName))
            Return key
        End Function

    End Class

End Namespace
