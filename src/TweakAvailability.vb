''' <summary>Which Windows the program runs on, read from Environment.OSVersion.</summary>
Public NotInheritable Class TweakAvailability

    Private Shared Function IsWindows(major As Int32, lowestMinor As Int32, highestMinor As Int32) As Boolean
        Dim os As OperatingSystem = Environment.OSVersion
        Return os.Platform = PlatformID.Win32NT AndAlso os.Version.Major = major AndAlso os.Version.Minor >= lowestMinor AndAlso os.Version.Minor <= highestMinor
    End Function

    Public Shared Function IsVista() As Boolean
        Return IsWindows(6, 0, 0)
    End Function

    Public Shared Function IsSeven() As Boolean
        Return IsWindows(6, 1, 1)
    End Function

    Public Shared Function IsEight() As Boolean
        Return IsWindows(6, 2, 3)
    End Function

    ''' <summary>The tweaks are written for systems after Windows XP: unavailable on an older Windows.</summary>
    Public Shared Function IsAvailable() As Boolean
        Dim os As OperatingSystem = Environment.OSVersion
        Return Not (os.Platform = PlatformID.Win32NT AndAlso os.Version.Major < 6)
    End Function

    ''' <summary>The name and version of the running system.</summary>
    Public Shared Function GetCurrentOs() As String
        Return Environment.OSVersion.VersionString
    End Function

End Class
