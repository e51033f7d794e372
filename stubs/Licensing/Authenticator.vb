' Stands in for the licence service (not rebuilt): the program is never registered, whatever is set or stored.
Public NotInheritable Class Authenticator

    ''' <summary>Raised when the licence changes; it never does here.</summary>
    Public Shared Event LicenseChanged As EventHandler

    Public Shared ReadOnly Property IsRegistered As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>The signed-in account: none.</summary>
    Public Shared ReadOnly Property AccountId As String
        Get
            Return String.Empty
        End Get
    End Property

End Class
