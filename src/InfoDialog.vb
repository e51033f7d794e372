' Information dialog that picks one of two resource images depending on AppFlags.s and binds the
' toggle to a boolean setting, defaulting to False, through a BooleanTweaker. It then sets the
' button, toggle and window texts from localized strings.
Public Partial Class InfoDialog
    Public Sub New()
        Me.InitializeComponent()

        Me.pictureBox1.Image = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("¡¤w„ƒŠ", 3))

        If (AppFlags.s) Then
            Me.pictureBox1.Image = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("¡¤w„…•", 1))
        End If

        Me.toggle.Tweaker = New BooleanTweaker(StringDecoder.DecodeString("‹ˆ}sv{‚c4356;<", 5), False)

        Me.ApplyLocalization()
    End Sub

    ''' <summary>
    ''' Each text is looked up through Localizator with its own numeric identifier.
    ''' </summary>
    Public Sub ApplyLocalization()
        Me.simpleButton1.Text = Localizator.SG.Tr(StringDecoder.DecodeString("ƒŠ}psu~‚" & ChrW(&H201C) & "P132$%'64§%∟", 5), 1011)

        Me.toggle.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("‰™®‡{§¼«—««¬––––«ª", 1), 1387)

        Me.Text = Localizator.SG.Tr(StringDecoder.DecodeString("u—ž" & ChrW(&H201D) & "£•nnk|anml,1$  r+'&)*v*-1* ", 2), 1388)
    End Sub

    Private Sub simpleButton1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub
End Class
