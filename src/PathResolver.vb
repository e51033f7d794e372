' ResolveExecutablePath turns a command line or path into a file path, where "" means nothing was
' found. It expands %variables%, changes slashes to backslashes, drops one trailing comma and
' lowercases the text through NormalizeSystemPath, then returns the text if PathExists accepts it.
' If not, text containing \system32\ is first reduced by ExtractCommandFile. The result is then
' cut to its FileNamePattern match or looked up in the PATH folders by FindInSearchPath, and .dll
' text takes a branch of its own.
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Environment

Friend Module PathResolver
    ''' <summary>
    ''' Strips a leading regsvr32, regsvr32.exe, /s or system-directory prefix from the lowercased
    ''' text, keeps what precedes the first comma, removes surrounding quotes and makes the name
    ''' absolute. For example, if the system directory is C:\Windows\System32,
    ''' "c:\windows\system32\shell32.dll,-1" becomes "shell32.dll" and then
    ''' "C:\Windows\System32\shell32.dll".
    ''' </summary>
    Private Function ExtractCommandFile(ByVal path As String) As String
        Try
            If path = "" Then Exit Try
            path = path.ToLower
            If InStr(path, "/") = 0 AndAlso path.StartsWith("regsvr32") AndAlso Not path.StartsWith("regsvr32.exe") AndAlso path <> "regsvr32" Then
                path = Trim(Regex.Split(path, "regsvr32")(1))
            ElseIf path.StartsWith("regsvr32.exe") AndAlso path <> "regsvr32.exe" Then
                path = Trim(Regex.Split(path, "regsvr32.exe")(1))
            ElseIf path.StartsWith("/s") AndAlso path <> "/s" Then
                path = path.Replace("/s", "") : path = Trim(Regex.Split(path, "/s")(1))
            ElseIf path.StartsWith(Environment.SystemDirectory.ToLower + "\") AndAlso Not path = Environment.SystemDirectory.ToLower + "\" Then
                path = Trim(Regex.Split(path, Regex.Escape(Environment.SystemDirectory.ToLower + "\"))(1))
            ElseIf path.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower & "\") AndAlso Not path = Environment.SystemDirectory.Remove(0, 1).ToLower & "\" Then
                path = Trim(Regex.Split(path, Regex.Escape(Environment.SystemDirectory.Remove(0, 1).ToLower + "\"))(1))
            ElseIf path.StartsWith("\" + Environment.SystemDirectory.ToLower + "\") AndAlso Not path = "\" + Environment.SystemDirectory.ToLower + "\" Then
                path = path.Remove(0, 1) : path = Trim(Regex.Split(path, Regex.Escape(Environment.SystemDirectory.ToLower + "\"))(1))
            ElseIf path.StartsWith("\" + Environment.SystemDirectory.Remove(0, 1).ToLower & "\") AndAlso Not path = "\" + Environment.SystemDirectory.Remove(0, 1).ToLower & "\" Then
                path = path.Remove(0, 1) : path = Trim(Regex.Split(path, Regex.Escape(Environment.SystemDirectory.Remove(0, 1).ToLower + "\"))(1))
            Else
                Return ""
            End If
            Dim fileName As String
            fileName = Trim(path.Split(",")(0))
            ' Splitting a fully quoted name on the quote character leaves the text between the
            ' first two quotes at index 1.
            If fileName.StartsWith("""") AndAlso fileName.EndsWith("""") Then fileName = fileName.Split("""")(1)
            If fileName.StartsWith("\") Then fileName = GetSystemDriveRoot()(0) + ":" + fileName
            If InStr(fileName, ":\") = 0 Then fileName = Environment.SystemDirectory + "\" + fileName
            Return fileName
        Catch
        End Try
        Return ""
    End Function
    Public Function PathExists(ByVal path As String) As Boolean
        Try
            If File.Exists(path) OrElse Directory.Exists(path) Then Return True
        Catch
            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Finds PATH by comparing each environment variable name case-insensitively. Returns the first
    ''' folder-plus-name candidate that exists, adding a backslash only when the folder lacks one,
    ''' or "" when no candidate exists.
    ''' </summary>
    Public Function FindInSearchPath(ByVal path As String) As String
        Dim searchPath As String = ""
        For Each entry As DictionaryEntry In GetEnvironmentVariables()
            If entry.Key.ToString.ToLower = "path" Then searchPath = entry.Value
        Next
        For Each folder As String In searchPath.Split(";")
            Dim candidate As String
            If folder.EndsWith("\") Then
                candidate = folder & path
            Else
                candidate = folder & "\" & path
            End If
            If PathExists(candidate) = True Then
                Return candidate
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Grandparent of the system directory, e.g. C:\ for C:\Windows\System32; its caller uses only
    ''' the first character, as the drive letter.
    ''' </summary>
    Private Function GetSystemDriveRoot() As String
        Return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory).ToString).ToString
    End Function
    ''' <summary>
    ''' Matches a run of non-dot characters, any one character, a dot, caret or space, then 3 to 7
    ''' lowercase letters. For example, "c:\app\tool.exe -x" matches as "c:\app\tool.exe", which
    ''' drops the argument.
    ''' </summary>
    Private FileNamePattern As String = "((\b[^.]+).[\..^ ][a-z]{3,7})"
    Private lastMatch As String
    Public Function ResolveExecutablePath(ByVal path As String) As String
        If path <> "" Then
            If InStr(path, "%") > 0 Then path = ExpandEnvironmentVariables(path)
            If InStr(path, "/") > 0 Then path = path.Replace("/", "\")
            If path.EndsWith(",") Then path = path.Remove(path.Length - 1, 1)
            path = NormalizeSystemPath(path)
            If PathExists(path) = True Then Return path
            Try
                ' Only text containing \system32\ goes through ExtractCommandFile, and an empty
                ' extraction ends the call with "". An exception here falls through to the length
                ' checks below.
                If InStr(path.ToLower, "\system32\") > 0 Then
                    path = ExtractCommandFile(path)
                    If path = "" Then Return path
                    If Trim(Regex.Match(path, FileNamePattern).ToString) <> "" Then Return Trim(Regex.Match(path, FileNamePattern).ToString)
                    Return FindInSearchPath(path)
                End If
            Catch
            End Try
            If path.Length > 3 Then
                If path.EndsWith(".dll") = False Then
                    lastMatch = Trim(Regex.Match(path, FileNamePattern).ToString)
                    ' A pattern match needs more than three characters; otherwise the whole text
                    ' is looked up in PATH.
                    If lastMatch <> "" AndAlso lastMatch.Length > 3 Then Return lastMatch
                    Return FindInSearchPath(path)
                Else
                    ' .dll text is returned, cut at its first semicolon, only when it starts with
                    ' a word character and contains a backslash; otherwise the call gives "".
                    If Regex.IsMatch(path, "^(\b.*\\+.*)$") Then
                        If path.EndsWith(".dll") OrElse System.IO.Path.HasExtension(path) = False Then
                            path = path.Split(";")(0)
                            Return path
                        End If
                    End If
                End If
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Empty text gives "". Other text is lowercased, and if it holds the system directory followed
    ''' by one StringDecoder string but not by another, a third such suffix is replaced by a fourth.
    ''' </summary>
    Private Function NormalizeSystemPath(ByVal path As String) As String
        If path = "" Then Return ""
        path = path.ToLower
        If InStr(path, Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 2)) > 0 AndAlso InStr(path, Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 0)) = 0 Then
            path = path.ToLower.Replace(Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 8), Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 7))
        End If
        Return path
    End Function
End Module
