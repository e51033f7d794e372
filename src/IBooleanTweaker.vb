Namespace Interfaces

    ''' <summary>A setting that is on or off, with the name and description the program shows for it.</summary>
    Public Interface IBooleanTweaker

        Property Value As Boolean

        ReadOnly Property DisplayName As String

        ReadOnly Property Description As String

    End Interface

End Namespace
