Imports System.IO

''' <summary>Starts a program with its arguments, elevated when asked.</summary>
Public Class ProcessLauncher
    Inherits Launcher

    Private ReadOnly arguments As String
    Private ReadOnly elevated As Boolean

    Private Sub New(path As String, arguments As String, elevated As Boolean)
        MyBase.New(path)
        Me.arguments = arguments
        Me.elevated = elevated
    End Sub

    ''' <summary>A launcher of the program at path; throws FileNotFoundException when it is absent.</summary>
    Public Shared Function Create(path As String, name As String, arguments As String, description As String, elevated As Boolean) As ProcessLauncher
        If Not File.Exists(path) Then Throw New FileNotFoundException(name, path)
        Return New ProcessLauncher(path, arguments, elevated)
    End Function

    Protected Overrides Function GetStartInfo() As ProcessStartInfo
        Dim info As New ProcessStartInfo(Target, arguments) With {.UseShellExecute = True}
        If elevated Then info.Verb = "runas"
        Return info
    End Function

End Class
