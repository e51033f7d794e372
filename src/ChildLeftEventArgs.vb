''' <summary>The arguments of ContainerPanel.ChildLeft.</summary>
Public Class ChildLeftEventArgs
    Inherits EventArgs
End Class
