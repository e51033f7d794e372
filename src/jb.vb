''' <summary>The arguments of ContainerPanel.ChildLeft.</summary>
Public Class jb
    Inherits EventArgs
End Class
