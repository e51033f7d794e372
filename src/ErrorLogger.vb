Imports System.IO

Public NotInheritable Class ErrorLogger

    ''' <summary>
    ''' Serializes appends, so lines written from several threads don't interleave.
    ''' </summary>
    Private Shared ReadOnly SyncRoot As New Object()

    Public Shared ReadOnly Property LogPath As String
        Get
            Return Path.Combine(SettingsStore.DataFolder, "error.log")
        End Get
    End Property

    Public Shared Sub Log(ex As Exception)
        If ex IsNot Nothing Then Log(ex.ToString())
    End Sub

    ''' <summary>
    ''' Each line is a sortable timestamp, a space and the message. Every failure is swallowed, so
    ''' logging never throws to its caller.
    ''' </summary>
    Public Shared Sub Log(message As String)
        Try
            SyncLock SyncRoot
                ' AppendAllText needs the folder to exist, so it is created first.
                Directory.CreateDirectory(SettingsStore.DataFolder)
                File.AppendAllText(LogPath, DateTime.Now.ToString("s") & " " & message & Environment.NewLine)
            End SyncLock
        Catch
        End Try
    End Sub

End Class
