Imports System.Reflection
Imports System.Globalization

Public Class AboutForm

#Region " Variables "

    Private ReadOnly backImage As Bitmap

#End Region

#Region " Constructor "

    Public Sub New()
        InitializeComponent()

        'So we can draw using graphics.drawimage at speed
        Me.backImage = New Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream(Resources.AboutFormBack.BitmapName))

        Me.llblSite.LinkColor = AppFlags.LinkColor
        Me.llblRegister.LinkColor = AppFlags.LinkColor

        Me.lblVersion.Text = String.Format(Resources.AboutFormVersion, Resources.Version1, Resources.Version2, Resources.Version2)

        Me.llblRegister.Text = Resources.AboutFormProdName
        Me.llblSite.Text = Resources.AboutFormProdName

        Me.txtId.Text = LicenseIdProvider.GetId().ToString(CultureInfo.InvariantCulture)

        AddHandler llblSite.LinkClicked, AddressOf VisitWebSite

        AddHandler Authenticator.LicenseChanged, AddressOf Me.OnCertificateChanged

        Me.ClientSize = New Size(420, Me.ClientSize.Height)

        ChangeLanguage()
        SetLicence()
    End Sub

#End Region

#Region " Change Localization "

    Private Sub ChangeLanguage()
        Me.btnClose.Text = Localizator.SG.Tr(Resources.AboutFormClose, 1011)

        Me.Text = Localizator.SG.Tr(Resources.AboutFormCaption, 1075)

        Me.lblRegTitle.Text = Localizator.SG.Tr(Resources.AboutFormProdTitle, 1361)

        Me.lblRegStatus.Text = Localizator.SG.Tr(Resources.AboutFormRegTitle, 1363)

        Me.llblRegForm.Text = Localizator.SG.Tr(Resources.AboutFormSite, 1077)

        Me.lblCopyright.Text = String.Format(Localizator.SG.Tr(Resources.AboutFormLicence, 950), Resources.Version2)
    End Sub

#End Region

#Region " Licence "

    Private Sub SetLicence()
        If Me.DesignMode Then
            Return
        End If

        Me.lblRegTitle.Text = Localizator.SG.Tr(Resources.AboutFormStandard, 1361)

        If Authenticator.IsRegistered Then
            ' Code for Registered version
            Me.llblRegForm.Visible = False
            Me.lblRegStatus.Visible = True

            Try
                If AppFlags.DontOperate Then
                    Me.lblRegStatus.Text = Resources.AboutFormMarketPlace
                Else
                    Me.lblRegStatus.Text = SettingsStore.GetValue(Of String)(Resources.AboutFormNetWire, Localizator.SG.Tr(Resources.AboutFormNetWire8, 1363))
                End If
            Catch
                Me.lblRegStatus.Visible = False

                Me.llblRegForm.Visible = True
            End Try
        Else
            ' Code for "Standard" version
            Me.lblRegStatus.Visible = False
            Me.llblRegForm.Visible = True
        End If
    End Sub

#End Region

#Region " Overrides "

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.DrawImage(Me.backImage, 0, 0)
    End Sub

#End Region

#Region " Event handlers "

    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    ''' <param name="sender">The "close" button.</param>
    ''' <param name="e">Not used.</param>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub OnCertificateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetLicence()
    End Sub

    ''' <summary>
    ''' Opens the web site.
    ''' </summary>
    ''' <param name="sender">The LinkLabel control.</param>
    ''' <param name="e">Not used.</param>
    Private Shared Sub VisitWebSite(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Try
            Process.Start(Resources.WebAddressOpener, Resources.SiteAddress)
        Catch exc As Exception
            ErrorLogger.Log(exc)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the login dialog.
    ''' </summary>
    ''' <param name="sender">The LinkLabel control.</param>
    ''' <param name="e">Not used.</param>
    Private Sub OpenReg(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        LoginDialog.Show()
    End Sub

    Private Sub OnRegister(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Try
            Process.Start(String.Format(Resources.AboutFormRegisterLink, Resources.Version1))
        Catch exc As Exception
            ErrorLogger.Log(exc)
        End Try
    End Sub
#End Region

End Class

#Region " Stored tweak "

Public Class StoredBooleanTweaker
    Implements Interfaces.IBooleanTweaker

#Region " Fields "
    Private propertyName As String = "Sinister Community"
#End Region

    Public Property Value() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return SettingsStore.GetValue(Of Boolean)(propertyName, False)
        End Get
        Set(ByVal newValue As Boolean)
            SettingsStore.SetValue(Of Boolean)(propertyName, newValue)
        End Set
    End Property

#Region " IBooleanTweaker "

    Public ReadOnly Property DisplayName() As String Implements Interfaces.IBooleanTweaker.DisplayName
        Get
            Return Localizator.SG.Tr(Resources.HiddenTweakEnable, 1374)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

#End Region

End Class

#End Region
