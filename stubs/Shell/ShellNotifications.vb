' Stands in for the Windows shell's change notices and icon-cache rebuild (see the class below).
Imports System.IO

''' <summary>
''' Stands in for the Windows shell (shell32): telling it that file associations and icons changed
''' (SHChangeNotify) and having it rebuild its icon cache. There is no shell here, so each request is
''' recorded: in <see cref="Requests"/> and as a line in <see cref="LogFile"/>.
''' </summary>
Public NotInheritable Class ShellNotifications

    Public Shared ReadOnly Requests As New List(Of String)

    Public Shared ReadOnly Property LogFile As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ShellStandIn", "requests.log")
        End Get
    End Property

    Public Shared Sub AssociationsChanged()
        Record("AssociationsChanged")
    End Sub

    Public Shared Sub RebuildIconCache()
        Record("RebuildIconCache")
    End Sub

    Private Shared Sub Record(request As String)
        Requests.Add(request)
        Directory.CreateDirectory(Path.GetDirectoryName(LogFile))
        File.AppendAllText(LogFile, DateTime.Now.ToString("s") & " " & request & Environment.NewLine)
    End Sub

End Class
