''' <summary>
''' Panel built for one EntryProvider group. The constructor stores the group in Group, creates the
''' designer controls and applies skin names to them. It then fills the title from localized
''' template 1310 using the group's name, entry count and usage seconds, and binds a BooleanTweaker
''' keyed by the group name to the tweak box. Button captions are localized last.
''' </summary>
Public Class ResultPanel

  Public Group As EntryProvider

  Public Sub New(entry As EntryProvider)

    Group = entry
    InitializeComponent()
    _okButton.LookAndFeel.SkinName = StringDecoder.DecodeString("", 1)
    _tweakBox.Properties.LookAndFeel.SkinName = StringDecoder.DecodeString("", 4)
    _cancelButton.LookAndFeel.SkinName = StringDecoder.DecodeString("", 0)
    _titleLabel.Text = String.Format(Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1310), entry.GetGroupName(), entry.GetEntryCount(), entry.GetUsageSeconds())
    _tweakBox.Tweaker = New BooleanTweaker(String.Format(StringDecoder.DecodeString("", 3), entry.GetGroupName()))
    _tweakBox.Text = entry.GetGroupName()
    TranslateButtons()

  End Sub

#Region "Translation"

  Private Sub TranslateButtons()

    _okButton.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1236)
    _cancelButton.Text = Localizator.SG.Tr(StringDecoder.DecodeString("", 3), 1307)

  End Sub

#End Region

End Class
