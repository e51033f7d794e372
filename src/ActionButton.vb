''' <summary>A button that starts its Program when clicked.</summary>
Public Class ActionButton
    Inherits DevExpress.XtraEditors.SimpleButton

    Public Property Program As Launcher

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        If Program IsNot Nothing Then Program.Launch()
    End Sub

End Class
