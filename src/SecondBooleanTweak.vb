''' <summary>The second on/off tweak of the tweak panel, kept in the settings.</summary>
Public Class SecondBooleanTweak
    Inherits BooleanTweaker

    Public Sub New()
        MyBase.New("Second tweak")
    End Sub

End Class
