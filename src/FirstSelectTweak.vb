''' <summary>The first choice tweak of the tweak panel: a process priority class.</summary>
Public Class FirstSelectTweak
    Inherits SelectTweak

    Public Sub New()
        MyBase.New("Priority class", [Enum].GetNames(GetType(ProcessPriorityClass)))
    End Sub

End Class
