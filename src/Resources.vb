''' <summary>The program's texts and images that the About box, the launcher page and the stored tweak read.</summary>
Public NotInheritable Class Resources

    ''' <summary>An image embedded in the program under BitmapName.</summary>
    Public NotInheritable Class EmbeddedImage
        Public Sub New(bitmapName As String)
            Me.BitmapName = bitmapName
        End Sub

        Public ReadOnly Property BitmapName As String
    End Class

    ''' <summary>The About box's background: a blank placeholder (the program's art is not shipped).</summary>
    Public Shared ReadOnly AboutFormBack As New EmbeddedImage("AboutFormBack.png")

    Public Const Version1 As String = "1.0"
    Public Const Version2 As String = "1.0.0"
    Public Const AboutFormVersion As String = "System Maintenance {0}"
    Public Const AboutFormProdName As String = "System Maintenance"
    Public Const AboutFormClose As String = "Close"
    Public Const AboutFormCaption As String = "About"
    Public Const AboutFormProdTitle As String = "Edition:"
    Public Const AboutFormStandard As String = "Standard"
    Public Const AboutFormRegTitle As String = "Registered"
    Public Const AboutFormSite As String = "Register..."
    Public Const AboutFormLicence As String = "Version {0}"
    Public Const AboutFormMarketPlace As String = "Marketplace edition"
    ''' <summary>The setting that holds the name the licence is registered to.</summary>
    Public Const AboutFormNetWire As String = "RegisteredTo"
    Public Const AboutFormNetWire8 As String = "Registered"
    Public Const SiteAddress As String = "https://example.com/"
    Public Const AboutFormRegisterLink As String = "https://example.com/register?version={0}"
    Public Const ScientificWorldUrl As String = "https://example.com/?version={0}&from={1}"
    ''' <summary>The program that opens web addresses.</summary>
    Public Shared ReadOnly WebAddressOpener As String = If(Environment.OSVersion.Platform = PlatformID.Unix, "xdg-open", "explorer.exe")
    Public Const HiddenTweakEnable As String = "Enable hidden tweaks"
    ''' <summary>The System Information program, under the system folder.</summary>
    Public Const SystemInformationFile As String = "\msinfo32.exe"
    Public Const SystemInformerName As String = "System Information"

End Class
