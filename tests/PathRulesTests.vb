''' <summary>
''' Checks PathResolver.ResolveExecutablePath and InstallPathFinder.ResolveInstallPath against a
''' private temp folder holding one empty tool.exe; xUnit makes a new instance for each test, so the
''' constructor creates the folder and file and Dispose deletes them again. An existing path comes
''' back with slashes turned into backslashes, and a missing one also loses its leading backslashes.
''' An empty path stays empty, a regsvr32 command line yields its DLL argument, and a non-empty
''' install path throws ArgumentException.
''' </summary>
Public Class PathRulesTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "pathrules" & Guid.NewGuid().ToString("N"))
    Private ReadOnly existing As String

    Public Sub New()
        Directory.CreateDirectory(folder)
        existing = Path.Combine(folder, "tool.exe")
        File.WriteAllText(existing, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub ResolveExecutablePathKeepsExistingFileAndMatchesMissingOne()
        Assert.Equal(existing.Replace("/", "\"), PathResolver.ResolveExecutablePath(existing))
        Assert.Equal(Path.Combine(folder, "missing.exe").Replace("/", "\").TrimStart("\"c), PathResolver.ResolveExecutablePath(Path.Combine(folder, "missing.exe")))
        Assert.Equal("", PathResolver.ResolveExecutablePath(""))
        Assert.Equal("c:\windows\system32\foo.dll", PathResolver.ResolveExecutablePath("regsvr32.exe c:\windows\system32\foo.dll"))
    End Sub

    <Fact>
    Public Sub ResolveInstallPathOfEmptyIsEmptyAndHiddenEmptyPatternThrows()
        Assert.Equal("", InstallPathFinder.ResolveInstallPath(""))
        ' The hidden replacement pattern is empty here, and String.Replace refuses an empty pattern.
        Assert.Throws(Of ArgumentException)(Function() InstallPathFinder.ResolveInstallPath(existing))
    End Sub

End Class
