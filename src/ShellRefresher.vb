''' <summary>
''' Tells the shell that file associations and their icons changed, so that it repaints them.
''' </summary>
Public NotInheritable Class ShellRefresher

    Public Shared Sub Refresh()
        ShellNotifications.AssociationsChanged()
    End Sub

End Class
