' GetDeviceEntries reads every instance of a WMI class whose name, like the property names it
' reads, comes from StringDecoder. For each instance whose tested property equals the argument, it
' returns a line of name and detail text. StopService asks a service to stop through
' ServiceController and returns True only if it is stopped five seconds later.
Imports System.Management
Imports System.ServiceProcess

Friend Module SystemHelper
    Public Function GetDeviceEntries(ByVal deviceClass As String) As ArrayList
        Dim entries As New ArrayList
        Dim devices As New ManagementClass(StringDecoder.DecodeString("", 8))
        For Each device As ManagementObject In devices.GetInstances()
            If deviceClass = device(StringDecoder.DecodeString("", 4)).ToString() Then
                Dim name As String = ""
                Try
                    name = CStr(device(StringDecoder.DecodeString("", 8)))
                Catch
                End Try
                Dim detail As String = ""
                Try
                    detail = CStr(device(StringDecoder.DecodeString("", 6)))
                Catch
                End Try
                ' Instances without a readable name are skipped. A missing or unreadable detail is
                ' replaced by the Localizator.SG.Tr text numbered 1749.
                If name <> "" Then
                    If detail <> "" Then
                        entries.Add(name & StringDecoder.DecodeString("", 3) & detail)
                    Else
                        entries.Add(name & Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1749, New Object() {}))
                    End If
                End If
            End If
        Next
        Return entries
    End Function

    Public Function StopService(ByVal serviceName As String) As Boolean
        Dim controller As New ServiceController(serviceName)
        Try
            controller.Stop()
            ' The status is checked once after the fixed 5000 ms wait. A service still stopping by
            ' then shows a message box and gives False, while exceptions are only logged.
            System.Threading.Thread.Sleep(5000)
            If controller.Status = ServiceControllerStatus.Stopped Then
                Return True
            End If
            MessageBox.Show(Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1750, New Object() {}), Localizator.SG.Tr(StringDecoder.DecodeString("", 5), 1527, New Object() {}), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Return False
        End Try
    End Function
End Module
