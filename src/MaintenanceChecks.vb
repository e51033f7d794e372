' Runs a lowest-priority background thread that, every five minutes, sends a usage report and then
' checks for pending updates, OS compatibility and the combined size of three folders. Each check
' posts or removes a notice on NoticeBoard. A notice's action callback raises PageRequested with a
' panel type, so a listener can switch to that page. The loop runs while checkingTasks stays True,
' and Stop clears it. The invoker for the tweak progress dialog is created once and then reused.
Imports System.Threading
Imports System.IO
Imports Microsoft.Win32

Imports DevExpress.XtraEditors
Imports Localizator

Public Module MaintenanceChecks

    ''' <summary>
    ''' Raised with the requested panel's Type as the sender and EventArgs.Empty, so handlers must
    ''' cast sender to Type.
    ''' </summary>
    Public Event PageRequested As EventHandler

    ''' <summary>
    ''' Created on the first overdue CheckTweak call and reused by later progress dialogs.
    ''' </summary>
    Private _InfoMethodInvoker As MethodInvoker

    Dim checkingTasks As Boolean = True

    ''' <summary>
    ''' Each call starts another loop, and all loops share one flag; being a background thread, it
    ''' does not keep the process alive at exit.
    ''' </summary>
    Public Sub StartBackground()
        ' CheckTasksLoop takes an Object so it fits ParameterizedThreadStart; Start() without an
        ' argument passes Nothing.
        Dim checker As New Thread(AddressOf CheckTasksLoop)
        checker.IsBackground = True
        checker.Priority = ThreadPriority.Lowest
        checker.Start()
    End Sub

    ''' <summary>
    ''' Checks before sleeping, so the first round runs right after start; later rounds follow
    ''' 300000 ms apart.
    ''' </summary>
    Private Sub CheckTasksLoop(ByVal state As Object)
        While checkingTasks
            CheckTasks()
            Thread.Sleep(5 * 60 * 1000) 'Check every 5 minutes
        End While
    End Sub

    ''' <summary>
    ''' The loop only re-reads the flag after its current sleep, so it may run for up to five more
    ''' minutes.
    ''' </summary>
    Public Sub [Stop]()
        checkingTasks = False
    End Sub

    ''' <summary>
    ''' All steps share one Try, so an exception in the usage report or CheckCompatibility skips the
    ''' later steps for this round; logging it keeps the loop alive.
    ''' </summary>
    Private Sub CheckTasks()
        Try
            Call New UsageReporter(StringDecoder.DecodeString("", 6), Authenticator.AccountId, StringDecoder.DecodeString("", 8), StringDecoder.DecodeString("", 7), AppFlags.Edition, StringDecoder.DecodeString("", 7)).Send()
            CheckPendingUpdates()
            CheckCompatibility()
            HealthCheck()
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    Private Sub CreateVirusCheck()
        NoticeBoard.Add(New Notice(StringDecoder.DecodeString("", 7), NoticeSeverity.Warning, StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 4), AddressOf ShowHealthRisk))
    End Sub

    Private Sub ShowHealthRisk()
        RequestPage(GetType(TaskListPanel))
    End Sub

    ''' <summary>
    ''' Converts the total to whole MiB, warns above 100 MiB and otherwise removes the notice by the
    ''' same id, so the warning clears once the folders shrink.
    ''' </summary>
    Private Sub HealthCheck()
        Try
            If Not BooleanTweaker.IsEnabled(StringDecoder.DecodeString("", 6)) Then Exit Sub
            ' Registry.GetValue returns the third argument when the value name is missing but
            ' Nothing when the key is missing; then DirectoryInfo throws and the outer Catch logs
            ' it, leaving the board unchanged.
            Dim dirname As String = CType(Registry.GetValue(StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 6)), String)
            Dim dir As New DirectoryInfo(dirname)
            Dim length As Long = DirSize(dir)

            dirname = Environment.GetEnvironmentVariable(StringDecoder.DecodeString("", 7)) + StringDecoder.DecodeString("", 3)
            dir = New DirectoryInfo(dirname)
            length += DirSize(dir)

            dirname = CType(Registry.GetValue(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 8), StringDecoder.DecodeString("", 3)), String)
            dir = New DirectoryInfo(dirname)
            length += DirSize(dir)

            ' For example, 157286400 bytes \ 1048576 gives 150, which warns, while exactly
            ' 104857600 gives 100, which removes the notice.
            length \= 1048576
            If length > 100 Then
                NoticeBoard.Add(New Notice(StringDecoder.DecodeString("", 8), NoticeSeverity.Warning, String.Format(SG.Tr(StringDecoder.DecodeString("", 6), 1854), length), SG.Tr(StringDecoder.DecodeString("", 6), 1855), SG.Tr(StringDecoder.DecodeString("", 6), 1856), AddressOf ShowCleanup))
            Else
                NoticeBoard.Remove(StringDecoder.DecodeString("", 8))
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts files at this level and then recurses into subfolders; Sleep(0) yields the CPU
    ''' between files. An error at any level logs it and counts that whole subtree as 0, while
    ''' sibling subtrees still add up.
    ''' </summary>
    Private Function DirSize(ByVal dir As DirectoryInfo) As Long
        Try
            If Not dir.Exists Then Return 0
            Dim length As Long = 0
            Dim files() As FileInfo = dir.GetFiles()
            For Each file As FileInfo In files
                length += file.Length
                Thread.Sleep(0)
            Next
            Dim dirs() As DirectoryInfo = dir.GetDirectories()
            For Each dirInfo As DirectoryInfo In dirs
                length += DirSize(dirInfo)
            Next
            Return length
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Return 0
        End Try
    End Function

    Private Sub CheckCompatibility()
        ' Sets IsOnVista on every XP-flagged round, before the early return; the info notice is
        ' posted once, because the stored flag then suppresses it.
        If AppFlags.IsWindowsXp Then
            Dim isWindowsVista As Boolean = TweakAvailability.IsVista() OrElse TweakAvailability.IsSeven() OrElse TweakAvailability.IsEight()
            Interfaces.VistaOnlyAttribute.IsOnVista = isWindowsVista
            If isWindowsVista OrElse SettingsStore.GetValue("CompatiblyCheck", False) Then
                Return
            End If
            NoticeBoard.Add(New Notice(StringDecoder.DecodeString("", 1), NoticeSeverity.Info, SG.Tr(StringDecoder.DecodeString("", 6), 1009), String.Format(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 3), 1857), 1857), TweakAvailability.GetCurrentOs(), StringDecoder.DecodeString("", 2))))
            SettingsStore.SetValue("CompatiblyCheck", True)
        End If
    End Sub

    Private Sub CheckSystemRestore()
        Try
            Dim LastDT As Date = SettingsStore.GetValue("RestoreDrive", Date.MinValue)
            ' With the default Date.MinValue, an unset date is always overdue; a date of the 1st
            ' triggers from the 15th on.
            If LastDT.AddDays(14) <= Date.Now Then
                NoticeBoard.Add(New Notice(StringDecoder.DecodeString("", 6), NoticeSeverity.Warning,
                           SG.Tr(SG.Tr(StringDecoder.DecodeString("", 0), 1859), 1859),
                           SG.Tr(StringDecoder.DecodeString("", 2), 1860),
                           SG.Tr(SG.Tr(StringDecoder.DecodeString("", 3), 1861), 1861), AddressOf CheckTweak))
            Else
                NoticeBoard.Remove("ResDr")
            End If
        Catch ex As Exception
            ' A failure to read the setting still posts the warning notice.
            ErrorLogger.Log(ex)
            NoticeBoard.Add(New Notice(StringDecoder.DecodeString("", 7), NoticeSeverity.Warning,
                       SG.Tr(SG.Tr(StringDecoder.DecodeString("", 3), 1859), 1859),
                       SG.Tr(StringDecoder.DecodeString("", 1), 1862),
                       SG.Tr(SG.Tr(StringDecoder.DecodeString("", 1), 1861), 1861), AddressOf CheckTweak))
        End Try
    End Sub

    Private Sub CheckTweak()
        Dim LastDT As Date = SettingsStore.GetValue(StringDecoder.DecodeString("", 4), Date.MinValue)
        If LastDT.AddDays(14) <= Date.Now Then
            Dim caption As String = SG.Tr(StringDecoder.DecodeString("", 0), 1863)
            ' Built lazily so repeated dialogs share one delegate.
            If _InfoMethodInvoker Is Nothing Then
                _InfoMethodInvoker = New MethodInvoker(AddressOf TweaksInfo)
            End If
            ProgressDialog.ShowOwned(Nothing, caption, _InfoMethodInvoker)
        End If
    End Sub

    Private Sub CheckPendingUpdates()
        Try
            Dim LastDT As Date = SettingsStore.GetValue(StringDecoder.DecodeString("", 6), Date.MinValue)
            ' Overdue, or failing to read the date, posts the "Updt" notice that opens
            ' SettingsPanel; otherwise that id is removed.
            If LastDT.AddDays(14) <= Date.Now Then
                NoticeBoard.Add(New Notice("Updt", NoticeSeverity.Informational,
                           SG.Tr(SG.Tr(StringDecoder.DecodeString("", 6), 1871), 1871),
                           SG.Tr(StringDecoder.DecodeString("", 1), 1872),
                           SG.Tr(SG.Tr(StringDecoder.DecodeString("", 6), 1873), 1873), AddressOf ShowUpdateSettings))
            Else
                NoticeBoard.Remove("Updt")
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
            NoticeBoard.Add(New Notice("Updt", NoticeSeverity.Informational,
                       SG.Tr(SG.Tr(StringDecoder.DecodeString("", 0), 1871), 1871),
                       SG.Tr(StringDecoder.DecodeString("", 1), 1872),
                       SG.Tr(SG.Tr(StringDecoder.DecodeString("", 6), 1873), 1873), AddressOf ShowUpdateSettings))
        End Try
    End Sub

    Private Sub ShowCleanup()
        RequestPage(GetType(TaskListPanel))
    End Sub

    Private Sub ShowUpdateSettings()
        RequestPage(GetType(SettingsPanel))
    End Sub

    Private Sub RequestPage(ByVal type As Type)
        RaiseEvent PageRequested(type, EventArgs.Empty)
    End Sub

    Private Sub TweaksInfo()
        ' CheckTasks then runs a full round synchronously, including another usage report, on
        ' whatever thread the progress dialog uses.
        Call New Launcher(String.Format(StringDecoder.DecodeString("", 4), StringDecoder.DecodeString("", 6), StringDecoder.DecodeString("", 5))).Launch()
        CheckTasks()
    End Sub

End Module
