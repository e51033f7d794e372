''' <summary>Opens an address or a file with the system's handler for it.</summary>
Public Class Launcher

    Protected ReadOnly Target As String

    Public Sub New(target As String)
        Me.Target = target
    End Sub

    Protected Overridable Function GetStartInfo() As ProcessStartInfo
        Return New ProcessStartInfo(Target) With {.UseShellExecute = True}
    End Function

    Public Sub Launch()
        Try
            Process.Start(GetStartInfo())
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

End Class
