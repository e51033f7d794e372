Public Class LauncherPanel

#Region " Constructor "

    Public Sub New()
        InitializeComponent()

        Me.BackColor = Color.Transparent

        Me.lblCaption.ForeColor = AppFlags.CaptionColor
        Me.btnMore.ForeColor = AppFlags.ButtonTextColor
        Me.btnSite.ForeColor = AppFlags.ButtonTextColor

        Me.btnSite.Program = New Launcher(String.Format(Resources.ScientificWorldUrl, Resources.Version1, Resources.Version1))

        Try
            Me.btnMore.Program = ProcessLauncher.Create(Environment.SystemDirectory & Resources.SystemInformationFile, Localizator.SG.Tr(Resources.SystemInformerName, 1375), "", Localizator.SG.Tr(Resources.SystemInformerName, 1376), False)
        Catch
            Me.btnMore.Visible = False
        End Try

        Me.ApplyLocalization()

    End Sub

#End Region

#Region " Change Localization "

    Public Sub ApplyLocalization()
        Me.TopBanner.Text = Localizator.SG.Tr(Localizator.SG.Tr("", 1377), 1377)

        Me.lblCaption.Text = Localizator.SG.Tr("", 1378) & Localizator.SG.Tr("", 1379)

        Me.btnMore.Text = Localizator.SG.Tr(Resources.SystemInformerName, 1375)

        Me.Caption = Localizator.SG.Tr(Localizator.SG.Tr("", 1377), 1377)
    End Sub

#End Region

End Class
