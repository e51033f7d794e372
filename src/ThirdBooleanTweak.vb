''' <summary>The third on/off tweak of the tweak panel, kept in the settings.</summary>
Public Class ThirdBooleanTweak
    Inherits BooleanTweaker

    Public Sub New()
        MyBase.New("Third tweak")
    End Sub

End Class
