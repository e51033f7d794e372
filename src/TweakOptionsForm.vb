' Builds an options dialog of six check boxes, each bound in the constructor to a BooleanTweaker,
' then sets captions, the OK button text and the window title through Localizator.SG.Tr.
' tweakCheckBox1 acts as a master switch: while it is checked the other five boxes are disabled,
' and clearing it enables them again. Clicking OK saves SettingsStore and closes the form.
Public Partial Class TweakOptionsForm
    Inherits BaseForm

    Public Sub New()
        ' InitializeComponent must run first, because the following lines use the designer-created
        ' check boxes, which would still be Nothing before it.
        Me.InitializeComponent()

        Me.tweakCheckBox4.Tweaker = New BooleanTweaker(StringDecoder.DecodeString("", 3))
        Me.tweakCheckBox2.Tweaker = New BooleanTweaker(StringDecoder.DecodeString("", 3))
        Me.tweakCheckBox3.Tweaker = New BooleanTweaker(StringDecoder.DecodeString("", 3))
        Me.tweakCheckBox6.Tweaker = New BooleanTweaker(StringDecoder.DecodeString("", 2), False)
        Me.tweakCheckBox5.Tweaker = New BooleanTweaker(StringDecoder.DecodeString("", 2))
        Me.tweakCheckBox1.Tweaker = New BooleanTweaker(StringDecoder.DecodeString("", 4), True)

        Dim toolTip As New System.Windows.Forms.ToolTip()
        toolTip.SetToolTip(Me.tweakCheckBox1, Localizator.SG.Tr(StringDecoder.DecodeString("", 1), 1312))
        Me.TranslateUI()
    End Sub

    Private Sub TranslateUI()
        Me.tweakCheckBox4.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1313)
        Me.tweakCheckBox2.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1314)
        Me.tweakCheckBox3.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 8), 1315)
        Me.tweakCheckBox5.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1316)
        Me.tweakCheckBox6.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1317)
        Me.tweakCheckBox1.Properties.Caption = Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 1318)
        Me.okButton.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1011)
        Me.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1298)
    End Sub


    Private Sub okButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Save runs before Close, so the settings are stored while the form and its controls still
        ' exist.
        SettingsStore.Save()
        Me.Close()
    End Sub

    Private Sub tweakCheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Both branches set the same five boxes, so they are never left partly enabled.
        If Not Me.tweakCheckBox1.Checked Then

            Me.tweakCheckBox2.Enabled = True
            Me.tweakCheckBox5.Enabled = True
            Me.tweakCheckBox3.Enabled = True
            Me.tweakCheckBox6.Enabled = True
            Me.tweakCheckBox4.Enabled = True

        Else

            Me.tweakCheckBox2.Enabled = False
            Me.tweakCheckBox5.Enabled = False
            Me.tweakCheckBox3.Enabled = False
            Me.tweakCheckBox6.Enabled = False
            Me.tweakCheckBox4.Enabled = False

        End If
    End Sub

End Class
