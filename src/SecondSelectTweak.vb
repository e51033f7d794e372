''' <summary>The second choice tweak of the tweak panel: one of this machine's fixed drives.</summary>
Public Class SecondSelectTweak
    Inherits SelectTweak

    Public Sub New()
        MyBase.New("Drive", EntryProvider.GetDrives().Select(Function(d) d.GetName()).ToArray())
    End Sub

End Class
