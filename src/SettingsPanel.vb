Imports System.Windows.Forms
Imports System.Windows.Forms.TextRenderer

#Region "User Interface"
Partial Public Class SettingsPanel

    ' Initialize Component
    '============================================================================================================
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call Me.iInitComponent()

    End Sub

    ' Initialize component.
    '============================================================================================================
    Private Sub iInitComponent()

        Me.Text = Localizator.SG.Tr("", 1562)
    End Sub

End Class
#End Region
