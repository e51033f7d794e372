''' <summary>The base of the program's dialogs: a fixed frame whose controls sit on MainPanel.</summary>
Public Class BaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    Protected ReadOnly MainPanel As New Panel()

    Protected ReadOnly Property Panel As System.Windows.Forms.Panel
        Get
            Return MainPanel
        End Get
    End Property

    Public Sub New()
        MainPanel.Dock = DockStyle.Fill
        Controls.Add(MainPanel)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ShowInTaskbar = False
    End Sub

End Class
