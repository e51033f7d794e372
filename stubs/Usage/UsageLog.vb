' Stands in for the usage-reporting service's transport: nothing is sent; each call becomes a line of the program's log
' (error.log in the program's data folder, where ErrorLogger writes).
Imports System.IO

Friend Module UsageLog

    Private ReadOnly SyncRoot As New Object()

    Sub Write(text As String)
        Try
            Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SystemMaintenance")
            SyncLock SyncRoot
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, "error.log"), DateTime.Now.ToString("s") & " usage (not sent): " & text & Environment.NewLine)
            End SyncLock
        Catch
        End Try
    End Sub

End Module
