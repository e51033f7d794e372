' InvokeWmiMethod runs a Win32_Service method on each service whose name and display name match
' WQL LIKE patterns. It returns message text for the return code through GetErrorMessage.
' ServiceMethod picks StartService, StopService, PauseService or ResumeService. A StartModeChange
' other than None runs ChangeStartMode with that mode instead. EscapeWql prepares both names for
' the quoted strings in the query.
Imports System.Management

Friend NotInheritable Class WmiErrorMapper

#Region " Fields "

    Public Shared WmiRootPath As String = "root\CIMV2"

#End Region


#Region " Enumerations "

    Public Enum ServiceMethod
        StartService = 0
        StopService = 1
        PauseService = 2
        ResumeService = 3
    End Enum


    ''' <summary>
    ''' The member names other than None are the exact mode strings sent to ChangeStartMode; when
    ''' one is given, the ServiceMethod argument is not used.
    ''' </summary>
    Public Enum StartModeChange
        None = 0
        Manual = 1
        System = 2
        Automatic = 3
        Disabled = 4
    End Enum

#End Region


#Region " Private Methods "


    ''' <summary>
    ''' Codes 0 to 24 each have their own key. The code -1, which InvokeWmiMethod keeps when no
    ''' service matches, and any other unlisted code give the UNKNOW_ERROR text that code 8 also
    ''' uses.
    ''' </summary>
    Private Shared Function GetErrorMessage(ByVal code As Integer) As String

        Select Case code

            Case 0
                Return Localizator.SG.Tr("ACCESS_OK", 1752, New Object() {})
            Case 1
                Return Localizator.SG.Tr("NOT_SUPPORTED", 1325, New Object() {})
            Case 2
                Return Localizator.SG.Tr("ACCESS_DENIED", 1753, New Object() {})
            Case 3
                Return Localizator.SG.Tr("DEPENDENT_SERVICES_RUNNING", 1754, New Object() {})
            Case 4
                Return Localizator.SG.Tr("INVALID_SERVICE_CONTROL", 1755, New Object() {})
            Case 5
                Return Localizator.SG.Tr("SERVICE_CANNOT_ACCEPT_CONTROL", 1756, New Object() {})
            Case 6
                Return Localizator.SG.Tr("SERVICE_NOT_ACTIVE", 1757, New Object() {})
            Case 7
                Return Localizator.SG.Tr("TIMEOUT", 1758, New Object() {})
            Case 8
                Return Localizator.SG.Tr("UNKNOW_ERROR", 1759, New Object() {})
            Case 9
                Return Localizator.SG.Tr("PATH_NOT_FOUND", 1760, New Object() {})
            Case 10
                Return Localizator.SG.Tr("SERVICE_ALREADY_RUNNING", 1761, New Object() {})
            Case 11
                Return Localizator.SG.Tr("DATABASE_LOCKED", 1762, New Object() {})
            Case 12
                Return Localizator.SG.Tr("DEPENDENCY_DELETED", 1763, New Object() {})
            Case 13
                Return Localizator.SG.Tr("DEPENDENCY_FAILURE", 1764, New Object() {})
            Case 14
                Return Localizator.SG.Tr("SERVICE_DISABLED", 1765, New Object() {})
            Case 15
                Return Localizator.SG.Tr("LOGON_FAILED", 1766, New Object() {})
            Case 16
                Return Localizator.SG.Tr("MARKED_FOR_DELETION", 1767, New Object() {})
            Case 17
                Return Localizator.SG.Tr("NO_THREAD", 1768, New Object() {})
            Case 18
                Return Localizator.SG.Tr("CIRCULAR_DEPENDENCY", 1769, New Object() {})
            Case 19
                Return Localizator.SG.Tr("DUPLICATE_NAME", 1770, New Object() {})
            Case 20
                Return Localizator.SG.Tr("INVALID_NAME", 1771, New Object() {})
            Case 21
                Return Localizator.SG.Tr("PARAMETER_PROBLEMS", 1772, New Object() {})
            Case 22
                Return Localizator.SG.Tr("INVALID_SERVICE_ACCOUNT", 1773, New Object() {})
            Case 23
                Return Localizator.SG.Tr("SERVICE_EXISTS", 1774, New Object() {})
            Case 24
                Return Localizator.SG.Tr("SERVICE_ALREADY_PAUSED", 1775, New Object() {})
            Case Else
                Return Localizator.SG.Tr("UNKNOW_ERROR", 1759, New Object() {})
        End Select

    End Function


    ''' <summary>
    ''' Backslashes are doubled before quotes are escaped, so the backslash added before each quote
    ''' is not doubled again: a'b\c becomes a\'b\\c, and Nothing becomes "".
    ''' </summary>
    Private Shared Function EscapeWql(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function


#End Region


#Region " Public Methods "


    Public Shared Function InvokeWmiMethod(ByVal serviceName As String, ByVal displayName As String, ByVal method As ServiceMethod, ByVal startMode As StartModeChange) As String

        Dim result As Integer = -1
        Dim methodName As String = ""
        Select Case method
            Case ServiceMethod.StartService
                methodName = "StartService"
            Case ServiceMethod.StopService
                methodName = "StopService"
            Case ServiceMethod.PauseService
                methodName = "PauseService"
            Case ServiceMethod.ResumeService
                methodName = "ResumeService"
        End Select
        Dim modeName As String = ""
        If startMode <> StartModeChange.None Then
            Select Case startMode
                Case StartModeChange.Manual
                    modeName = "Manual"
                Case StartModeChange.System
                    modeName = "System"
                Case StartModeChange.Automatic
                    modeName = "Automatic"
                Case StartModeChange.Disabled
                    modeName = "Disabled"
            End Select
        End If
        ' EscapeWql leaves % and _ untouched, so they act as LIKE wildcards and one query can
        ' match several services.
        Using searcher As New ManagementObjectSearcher("select * from Win32_Service where name Like" & " '" & EscapeWql(serviceName) & "' AND DisplayName like '" & EscapeWql(displayName) & "' "), services As ManagementObjectCollection = searcher.Get()
            For Each service As ManagementObject In services
                If modeName = "" Then
                    ' Methods other than ChangeStartMode are called without arguments; the
                    ' returned object is converted to text and then to an Integer.
                    result = CInt(service.InvokeMethod(methodName, Nothing).ToString())
                Else
                    ' Example: StartModeChange.Disabled sends "Disabled" as the only argument.
                    result = CInt(service.InvokeMethod("ChangeStartMode", New Object() {modeName}).ToString())
                End If
                ' Each service object is disposed right after its call, while Using disposes the
                ' searcher and the collection.
                service.Dispose()
            Next
        End Using
        ' Only the last service's code is reported; with several matches the earlier codes are
        ' overwritten.
        Return GetErrorMessage(result)

    End Function


#End Region

End Class
