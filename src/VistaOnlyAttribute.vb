Namespace Interfaces

    ''' <summary>Marks a tweak that works only on Windows Vista and later; IsOnVista says whether this is such a system.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class VistaOnlyAttribute
        Inherits Attribute

        Public Shared Property IsOnVista As Boolean

    End Class

End Namespace
