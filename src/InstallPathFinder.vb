' Turns a command line or path string into the path of the file it refers to. ResolveInstallPath
' expands environment variables and applies token substitutions, then picks one of three routes. A
' string containing one decoded token goes to ParseCommandPath, which strips known launcher
' prefixes and arguments. Other strings are cut just after their first recognised extension, or
' searched for in the directories of an environment variable by FindInEnvironmentPaths, which
' relies on PathExists. Each call may overwrite the shared _lastMatch.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Environment

Friend NotInheritable Class InstallPathFinder

#Region "Const / Var"

    ''' <summary>
    ''' Holds the extension matched on the non-command branch of the latest ResolveInstallPath call;
    ''' it is shared by all callers.
    ''' </summary>
    Private Shared _lastMatch As String
    ''' <summary>
    ''' The pattern is unanchored and case-sensitive, and Regex.Match returns its first occurrence,
    ''' so the ".exe" in "c:\a.exe.bak" also matches.
    ''' </summary>
    Private Shared _extensionPattern As String = "\.(com|exe|bat|vbs|vbe|js|jse|inf|reg|pif|lnk|ocx|scr|dat|dll|cpl)"

#End Region

#Region "Private"

    ''' <summary>
    ''' Recognises a command by its leading prefix: a bare token, or a token combined with the
    ''' system directory or with that directory minus its first character (for example
    ''' "C:\Windows\System32" becomes ":\Windows\System32"). It keeps the text after the prefix,
    ''' takes the part before the first comma, unquotes it, prefixes a drive letter and adds a
    ''' default extension. Any exception returns "".
    ''' </summary>
    Private Shared Function ParseCommandPath(command As String) As String

    'Пытается разобрать путь
    Try

      If command <> "" Then

        ' Lowercasing makes the prefix comparisons case-insensitive, so the returned path is
        ' lowercase too.
        command = command.ToLower

        ' Each branch skips a command equal to its bare prefix. Regex.Split treats the separator
        ' as a pattern, and element (1) keeps only the text between the first and second
        ' separator.
        If InStr(command, StringDecoder.DecodeString("", 2)) = 0 AndAlso command.StartsWith(StringDecoder.DecodeString("", 4)) AndAlso command <> StringDecoder.DecodeString("", 3) Then
          '  rundll32.exe path,something
          command = Trim(Regex.Split(command, StringDecoder.DecodeString("", 4))(1))

        ElseIf command.StartsWith(StringDecoder.DecodeString("", 5)) AndAlso command <> StringDecoder.DecodeString("", 1) Then
          'explorer path
          command = Trim(Regex.Split(command, StringDecoder.DecodeString("", 1))(1))

        ElseIf command.StartsWith(StringDecoder.DecodeString("", 7)) AndAlso command <> StringDecoder.DecodeString("", 3) Then
          ' c:\windwos\fonts\font.inf,@fontstyle,defaultinstall
          ' \??\c:\windows\asdf.dll
          command = command.Replace(StringDecoder.DecodeString("", 7), "")
          command = Trim(Regex.Split(command, StringDecoder.DecodeString("", 0))(1))

        ElseIf command.StartsWith(Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 7)) AndAlso command <> Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 2) Then
          'C:\windows\setup.exe /unattendfile setup.cfg
          command = Trim(Regex.Split(command, StringDecoder.DecodeString("", 7))(1))

        ElseIf command.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower + StringDecoder.DecodeString("", 0)) AndAlso command <> Environment.SystemDirectory.Remove(0, 1).ToLower + StringDecoder.DecodeString("", 1) Then
          '\windows\setup.exe /unattendfile setup.cfg
          command = Trim(Regex.Split(command, StringDecoder.DecodeString("", 7))(1))

        ElseIf command.StartsWith(StringDecoder.DecodeString("", 8) + Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 6)) AndAlso command <> StringDecoder.DecodeString("", 1) + Environment.SystemDirectory.ToLower + StringDecoder.DecodeString("", 4) Then
          '\??\C:\WINDOWS\setup.exe /unattendfile setup.cfg
          command = command.Replace(StringDecoder.DecodeString("", 4), "")
          command = Trim(Regex.Split(command, StringDecoder.DecodeString("", 4))(1))

        ElseIf command.StartsWith(StringDecoder.DecodeString("", 5) + Environment.SystemDirectory.Remove(0, 1).ToLower + StringDecoder.DecodeString("", 0)) AndAlso command <> StringDecoder.DecodeString("", 7) + Environment.SystemDirectory.Remove(0, 1).ToLower + StringDecoder.DecodeString("", 0) Then
          '\??\system32\setup.exe /unattendfile setup.cfg
          command = command.Replace(StringDecoder.DecodeString("", 4), "")
          command = Trim(Regex.Split(command, StringDecoder.DecodeString("", 4))(1))

        Else

          ' Any unrecognised prefix yields "", which ResolveInstallPath returns unchanged.
          Return ""

        End If

        'Если встречаем кавычки значит этот тот еще поросенок rundll32.exe "c:\windows\system32\setup.exe",something
        Dim filePath As String = Trim(command.Split(","c)(0))
        If filePath.StartsWith(StringDecoder.DecodeString("", 1)) AndAlso filePath.EndsWith(StringDecoder.DecodeString("", 6)) Then

          ' Takes the text between the first two quote characters. If there is no quote, index (1)
          ' throws and the outer Catch returns "".
          filePath = filePath.Split(""""c)(1)

        End If

        'Если путь не относительный то и вставлять нечего C:\windows\system32\setup.exe
        If filePath.StartsWith(StringDecoder.DecodeString("", 1)) Then

          ' SystemDriveRoot()(0) is its first character, so "C:\" prepends "C:".
          filePath = SystemDriveRoot()(0) & ":" & filePath

        End If

        'Проверка, если нет расширения, добавляем
        If InStr(filePath, StringDecoder.DecodeString("", 7)) = 0 Then

          ' Appended only when the token appears nowhere in the path.
          filePath += StringDecoder.DecodeString("", 8)

        End If

        Return filePath

      End If

    Catch
    End Try

    Return ""

  End Function

  ''' <summary>
  ''' Returns two levels above the system directory, for example C:\Windows\System32 → C:\Windows →
  ''' C:\.
  ''' </summary>
  Private Shared Function SystemDriveRoot() As String

    Return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory).ToString).ToString

  End Function

#End Region

#Region "Public"

  Public Shared Function PathExists(fileName As String) As Boolean

    ' Any exception from the existence checks is reported as False.
    Try

      'Проверка на существование файла или папки
      If File.Exists(fileName) OrElse Directory.Exists(fileName) Then
        Return True
      End If

      Return False

    Catch
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Reads the variable whose lowercased name equals a decoded token; if several keys match, the
  ''' last one wins. If it is missing, splitting "" gives a single empty entry. Returns the first
  ''' existing candidate in list order, otherwise "".
  ''' </summary>
  Public Shared Function FindInEnvironmentPaths(fileName As String) As String

    Dim pathVariable As String = ""

    For Each entry As DictionaryEntry In GetEnvironmentVariables()

      If entry.Key.ToString.ToLower = StringDecoder.DecodeString("", 4) Then
        pathVariable = CStr(entry.Value)
      End If

    Next

    For Each directoryName As String In pathVariable.Split(";"c)

      Dim candidate As String

      'Проверяем, если нет слеша в конце, то добавляем
      If directoryName.EndsWith(StringDecoder.DecodeString("", 5)) Then
        ' A separator is added only when the entry does not already end with one.
        candidate = directoryName + fileName
      Else
        candidate = directoryName + StringDecoder.DecodeString("", 7) + fileName
      End If


      If PathExists(candidate) = True Then
        Return candidate
      End If

    Next

    Return ""

  End Function

  Public Shared Function ResolveInstallPath(ByVal fileName As String) As String

    'Если строка пуста то толку проверять?
    If fileName <> "" Then

      '%WinDir% меняем на system32, махинации
      fileName = Trim(ExpandEnvironmentVariables(fileName))
      ' The replacement applies only when token 4 occurs somewhere in the string.
      If InStr(fileName, StringDecoder.DecodeString("", 4)) > 0 Then

        fileName = fileName.Replace(StringDecoder.DecodeString("", 6), StringDecoder.DecodeString("", 1))

      End If

      ' Removes at most one trailing character.
      If fileName.EndsWith(StringDecoder.DecodeString("", 0)) Then
        fileName = fileName.Remove(fileName.Length - 1, 1)
      End If

      Try

        ' The parsed path is returned either directly, when it contains a listed extension, or
        ' after a lookup in the environment-variable directories. An exception falls through to
        ' the checks below with fileName possibly already replaced.
        If InStr(fileName.ToLower, StringDecoder.DecodeString("", 6)) > 0 Then

          fileName = ParseCommandPath(fileName)
          If fileName = "" Then

            Return fileName

          End If

          If Trim(Regex.Match(fileName, InstallPathFinder._extensionPattern).ToString) <> "" Then

            Return fileName

          Else

            Return FindInEnvironmentPaths(fileName)

          End If

        End If

      Catch
      End Try

      If Not fileName.EndsWith(StringDecoder.DecodeString("", 6)) Then

        ' For example "c:\app\run.exe /min" matches ".exe" and becomes "c:\app\run.exe". The match
        ' includes the dot, so ".js" (length 3) fails the check and goes to the directory search.
        ' Upper-case "RUN.EXE" does not match at all.
        InstallPathFinder._lastMatch = Trim(Regex.Match(fileName, InstallPathFinder._extensionPattern).ToString)
        If InstallPathFinder._lastMatch <> "" AndAlso InstallPathFinder._lastMatch.Length > 3 Then

          Return fileName.Substring(0, fileName.IndexOf(InstallPathFinder._lastMatch) + InstallPathFinder._lastMatch.Length)

        Else

          Return FindInEnvironmentPaths(fileName)

        End If

      End If

      ' Only strings ending in token 6 reach this point. When one matches pattern token 5 and has
      ' no extension, or ends in token 4, the text before the first space is kept.
      If Regex.IsMatch(fileName, StringDecoder.DecodeString("", 5)) Then
        'BitDefender или практически любая программа указывают на файл ввиде "C:\PROGRA~1\BITDEF~1\VSERV.EXE" /SERVICE
        'Попробуем получить чистый путь, разбивая строку по пробелам
        If fileName.EndsWith(StringDecoder.DecodeString("", 4)) OrElse Not Path.HasExtension(fileName) Then

          fileName = fileName.Split(" "c)(0)

          Return fileName

        End If

      End If
    End If
    ' The fallback for empty input or for a string no branch resolved.
    Return ""

  End Function

#End Region

End Class
