' Stands in for the licence service's installation id: a number computed from this machine's and user's names.
Public NotInheritable Class LicenseIdProvider

    ''' <summary>The same number on each call on this machine for this user (FNV-1a of "machine\user").</summary>
    Public Shared Function GetId() As UInteger
        Dim hash As ULong = 2166136261UL
        For Each ch As Char In Environment.MachineName & "\" & Environment.UserName
            hash = ((hash Xor AscW(ch)) * 16777619UL) And &HFFFFFFFFUL
        Next
        Return CUInt(hash)
    End Function

End Class
