''' <summary>
''' Builds a tweak group titled with a localized string, holding three boolean and two select tweak
''' controls, and enables it only when tweaks are available.
''' </summary>
Public Class TweakPanel

    Inherits TweakGroup

    Public Sub New()

        MyBase.New(Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1850, New Object() {}), New System.Windows.Forms.Control() {ControlFactory.Create(New FirstBooleanTweak()), ControlFactory.Create(New SecondBooleanTweak()), ControlFactory.Create(New ThirdBooleanTweak()), ControlFactory.Create(New FirstSelectTweak()), ControlFactory.Create(New SecondSelectTweak())})

        ' Checked once in the constructor, so the panel's enabled state does not follow later
        ' availability changes.
        Me.Enabled = TweakAvailability.IsAvailable()

    End Sub

End Class
