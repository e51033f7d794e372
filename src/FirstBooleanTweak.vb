''' <summary>The first on/off tweak of the tweak panel, kept in the settings.</summary>
Public Class FirstBooleanTweak
    Inherits BooleanTweaker

    Public Sub New()
        MyBase.New("First tweak")
    End Sub

End Class
