' Collects autorun entries from registry keys and startup-style folders into ListViewItem rows
' with matching icons, and can delete an entry or move it between an enabled and a disabled
' location. ScanAll refreshes the running-process list first, because IsTrusted compares each
' entry's file name against it. It then runs the folder and registry scans, which funnel through
' AddRegistryItem or AddFileItems. Those two fill the shared arrAutoLoad buffer slot by slot,
' indexed by the Field_ constants, build a row from it, and check the row when it came from the
' enabled location. They also flag checked rows whose command line is missing from the white list
' read at construction. RemoveItem and MoveItem later read a row's subitems back and pass its
' source text to ResolveLocation to reach the same key or folder, while ExportReport separately
' writes the command lines it finds to a text file in the application folder.
Imports Microsoft.Win32
Imports System.IO
Imports Localizator

''' <summary>
''' Авто-загрузки
''' </summary>
Public Class StartupMonitor
    ''' <summary>
    ''' Loaded once in the constructor from a text file, one entry per line; Nothing when the file
    ''' is absent or empty, which turns flagging off in FlagIfNotWhiteListed.
    ''' </summary>
    Private _whiteList As String()                         '  Белый список

    ''' <summary>
    ''' Two names from DecodeString; IsTrusted accepts a file name that occurs anywhere inside
    ''' either of them.
    ''' </summary>
    Private knownNames As String()

    Private _appPath As String                             '  ПутьПриложения 
    Private _runningProcesses As String()                  ' Запущенные процессы
    ''' <summary>
    ''' Reusable seven-slot row buffer indexed by the Field_ constants; each Add method writes all
    ''' seven slots before building a ListViewItem from it, so the buffer only ever holds the row
    ''' being built.
    ''' </summary>
    Private arrAutoLoad As String()                        ' Массив autoload

    ''' <summary>
    ''' Parallel to _items: each Add method appends one entry here, Nothing when no file path was
    ''' resolved, just before appending its row, so an icon and its row share a position.
    ''' </summary>
    Public _icons As List(Of Icon)        ' Иконки
    Public _items As List(Of ListViewItem)        ' Элементы списка

    ''' <summary>
    ''' Counts red-flagged rows, but only from scans called with allUsers False; it is Int16, so an
    ''' increment past 32767 throws inside FlagIfNotWhiteListed's Try and is logged.
    ''' </summary>
    Private _flaggedCount As Int16

    ''' <summary>
    ''' Reused by CreateShortcut, AddFileItems and ExportReport for whichever shortcut file is being
    ''' read or written at the moment.
    ''' </summary>
    Private shortcut As ShortcutFile

    ' ТипПоляСтрокиРеестраДляЗаполнения
    Private Const Field_Name = 0
    ''' <summary>
    ''' These indexes are also hard-coded as SubItems(0), (1), (3), (5) and (6) in RemoveItem and
    ''' MoveItem, so renumbering them must be mirrored there.
    ''' </summary>
    Private Const Field_FullFileName = 1
    Private Const Field_Description = 2
    Private Const Field_Source = 3
    Private Const Field_Publisher = 4
    Private Const Field_FullRegFilePathName = 5
    Private Const Field_Type = 6
    ''' <summary>
    ''' _appPath is assigned before WhiteList is read because that property builds its file path
    ''' from it.
    ''' </summary>
    Public Sub New()
        _icons = New List(Of Icon)
        _items = New List(Of ListViewItem)

        arrAutoLoad = New String(6) {}

        _appPath = Application.StartupPath
        _flaggedCount = 0

        _whiteList = WhiteList

        ' New String(1) declares upper bound 1, giving exactly the two listed elements.
        knownNames = New String(1) {StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 8)}

    End Sub

#Region "Проверка и лечение автозагрузки"

    ''' <summary>
    ''' ИзБелогоСписка
    ''' </summary>
    Private ReadOnly Property WhiteList() As String()
        Get

            ' A missing file yields Nothing instead of an empty array, so callers test for
            ' Nothing.
            If Not File.Exists(_appPath + StringDecoder.DecodeString("", 4)) Then

                Return Nothing
            End If
            ' Created outside the Try: if opening the reader fails, the exception reaches the
            ' caller, here the constructor, without being logged.
            Dim fs As New StreamReader(_appPath + StringDecoder.DecodeString("", 1))
            Dim f As String() = Nothing
            Dim idx As Int16 = 0
            Try
                ' Peek returns -1 at end of stream, so an empty file leaves f as Nothing.
                While fs.Peek >= 0
                    ' The array grows by one slot per line; idx is Int16, so once 32768 lines have
                    ' been read the increment overflows, the Catch logs it and those 32768 lines
                    ' are returned.
                    ReDim Preserve f(idx)
                    f(idx) = fs.ReadLine()
                    idx += 1
                End While
            Catch ex As Exception
                ErrorLogger.Log(ex)
            Finally
                fs.Close()
            End Try
            ' On a read error the partial array is returned; the reader is closed in Finally
            ' either way.
            Return f

        End Get
    End Property

    ''' <summary>
    ''' ScanAll passes True to every scan, so the rows it produces are colored but never counted
    ''' here.
    ''' </summary>
    Public ReadOnly Property FlaggedCount() As Int16
        Get
            Return _flaggedCount
        End Get
    End Property

    ''' <summary>
    ''' Проверка автозагрузки
    ''' </summary>
    Public Sub ScanAll()
        ' Cleared first so that a rescan rebuilds both parallel lists instead of appending to the
        ' previous result.
        _items.Clear()
        _icons.Clear()

        ' DoEvents between steps lets the UI process pending messages during the long scan; event
        ' handlers can therefore run while the lists are only partly filled.
        Application.DoEvents()
        ' Must run before any scan: IsTrusted, called for every row, checks names against the
        ' array this fills.
        LoadRunningProcesses()
        Application.DoEvents()
        ' allUsers True here only affects whether FlagIfNotWhiteListed adds to the flagged count.
        ScanStartupFolders(True)
        Application.DoEvents()
        ScanProgramsFolders(True)
        Application.DoEvents()
        ScanLocalMachineRunKeys(True)
        Application.DoEvents()
        ScanLocalMachineRunOnceKeys(True)
        Application.DoEvents()
        ScanLocalMachineWowKeys(True)
        Application.DoEvents()
        ScanLocalMachinePolicyKeys(True)
        Application.DoEvents()
        ScanAllLocalMachineKeys(True)
        Application.DoEvents()
        ScanCurrentUserRunKeys(True)
        Application.DoEvents()
        ScanCurrentUserRunOnceKeys(True)
        Application.DoEvents()
        ScanAllCurrentUserKeys(True)
    End Sub

    ''' <summary>
    ''' Запись элемента автозагрузки
    ''' </summary>
    Public Sub CreateShortcut(ByVal target As Object, ByVal linkName As String, ByVal targetPath As String)
        ' The method name comes from DecodeString and is invoked by late binding on target with
        ' linkName and targetPath, so target may be a RegistryKey from ResolveLocation or any
        ' other object exposing that method.
        Try
            CallByName(target, StringDecoder.DecodeString("", 4), CallType.Method, linkName, targetPath)
        Catch ex As Exception
            ' Any failure of the late-bound call lands here and target is then treated as a folder
            ' path: the folder is created if needed and a shortcut named linkName plus a decoded
            ' suffix is written pointing at targetPath; exceptions thrown in this fallback are not
            ' caught here and go to the caller.
            If Not Directory.Exists(CStr(target)) Then Directory.CreateDirectory(CStr(target))
            shortcut = New ShortcutFile(CStr(target & Path.DirectorySeparatorChar & linkName & StringDecoder.DecodeString("", 6)))
            shortcut.SetTargetPath(targetPath)
            shortcut.Save()

            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' СоздатьКлючРеестра
    ''' </summary>
    Public Function ResolveLocation(ByVal location As String, ByVal enabled As Boolean) As Object
        ' Maps a row's Source text to where its entry lives: True picks the first Select, for the
        ' locations scanned as checked rows, and False the second. Results are RegistryKey objects
        ' from CreateSubKey, which opens the key writable and creates it if absent, folder paths
        ' as strings, or a value read with Registry.GetValue.
        If enabled Then
            ' Select Case compares location against each Case in order and returns on the first
            ' equal one.
            Select Case location
                Case StringDecoder.DecodeString("", 2)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 8))
                Case StringDecoder.DecodeString("", 3)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 7))
                Case StringDecoder.DecodeString("", 0)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 8))
                Case StringDecoder.DecodeString("", 3)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 8))
                Case StringDecoder.DecodeString("", 8)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 1))
                Case StringDecoder.DecodeString("", 7)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 4))
                Case StringDecoder.DecodeString("", 7)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 1))
                Case StringDecoder.DecodeString("", 3)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 1))
                Case StringDecoder.DecodeString("", 5)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 3))
                Case StringDecoder.DecodeString("", 5)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 1))
                Case StringDecoder.DecodeString("", 0)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 7))
                Case StringDecoder.DecodeString("", 2)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 7))
                Case StringDecoder.DecodeString("", 1)
                    Return Registry.GetValue(StringDecoder.DecodeString("", 8), StringDecoder.DecodeString("", 7),
                                         Nothing)
                Case StringDecoder.DecodeString("", 7)
                    Return Environment.GetFolderPath(Environment.SpecialFolder.Startup)
                Case StringDecoder.DecodeString("", 1)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 0))
                Case StringDecoder.DecodeString("", 2)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 4))
            End Select
        Else
            ' Table for unchecked rows; MoveItem calls ResolveLocation with both values of the
            ' flag to get the source and the destination of one move.
            Select Case location
                Case StringDecoder.DecodeString("", 1)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 1))
                Case StringDecoder.DecodeString("", 3)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 0))
                Case StringDecoder.DecodeString("", 3)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 6))
                Case StringDecoder.DecodeString("", 6)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 7))
                Case StringDecoder.DecodeString("", 3)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 2))
                Case StringDecoder.DecodeString("", 2)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 7))
                Case StringDecoder.DecodeString("", 7)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 7))
                Case StringDecoder.DecodeString("", 6)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 4))
                Case StringDecoder.DecodeString("", 5)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 8))
                Case StringDecoder.DecodeString("", 2)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 1))
                Case StringDecoder.DecodeString("", 5)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 2))
                Case StringDecoder.DecodeString("", 6)
                    Return Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 4))
                Case StringDecoder.DecodeString("", 5)
                    ' String.Concat treats a Nothing result from GetValue as empty, so a missing
                    ' value yields only the decoded suffix.
                    Return String.Concat(Registry.GetValue(StringDecoder.DecodeString("", 4),
                                                         StringDecoder.DecodeString("", 5),
                                                         Nothing), StringDecoder.DecodeString("", 0))
                Case StringDecoder.DecodeString("", 0)
                    Return String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.Programs), StringDecoder.DecodeString("", 4))
                Case StringDecoder.DecodeString("", 6)
                    Return Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 7))
                Case StringDecoder.DecodeString("", 8)
            End Select
        End If
        ' Returned when no Case matches; RemoveItem and MoveItem then either fail converting "" to
        ' RegistryKey or build a path from it, inside their Try blocks.
        Return ""
    End Function
    ''' <summary>
    ''' Отмена Автозагрузки
    ''' </summary>
    Public Sub RemoveItem(ByVal itm As ListViewItem)
        Try
            ' SubItems(6) is the Type column: AddRegistryItem stores a fixed DecodeString marker
            ' there and AddFileItems the extension, and this test picks the branch.
            If itm.SubItems(6).Text = StringDecoder.DecodeString("", 2) Then
                ' Объект реестра
                Using key As RegistryKey = ResolveLocation(itm.SubItems(3).Text, itm.Checked)
                    ' The value name is the Name column; passing False to DeleteValue means an
                    ' already missing value raises no exception, and the Using block disposes the
                    ' key ResolveLocation returned.
                    key.DeleteValue(itm.SubItems(0).Text, False)
                End Using
            Else
                ' Rebuilds the file path from the folder, the row text, a decoded separator and
                ' the stored extension, e.g. Name "Tool" and Type "exe" give folder, directory
                ' separator, Tool, separator, exe; itm.Text is the same string as SubItems(0).
                File.Delete(ResolveLocation(itm.SubItems(3).Text, itm.Checked) & Path.DirectorySeparatorChar &
                            itm.Text & StringDecoder.DecodeString("", 5) & itm.SubItems(6).Text)
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Перенос элемента автозагрузки
    ''' </summary>
    Public Sub MoveItem(ByVal itm As ListViewItem, ByVal iChk As Boolean)
        Try
            ' iChk tells which side the row is on now; the entry is removed from that side and
            ' recreated on the opposite side, Not iChk.
            If itm.SubItems(6).Text = StringDecoder.DecodeString("", 7) Then
                ' Объект реестра
                Using key As RegistryKey = ResolveLocation(itm.SubItems(3).Text, iChk)
                    key.DeleteValue(itm.SubItems(0).Text, False)
                End Using
                ' The late-bound call in CreateShortcut receives the Name column and the
                ' FullFileName command line; if that call throws, CreateShortcut's fallback writes
                ' a shortcut file in the destination instead.
                CreateShortcut(ResolveLocation(itm.SubItems(3).Text, Not iChk), itm.SubItems(0).Text,
                                itm.SubItems(1).Text)
            Else
                ' Source and target names are built the same way, so a file keeps its name and
                ' extension and only changes folder.
                Dim sourceFile As String = ResolveLocation(itm.SubItems(3).Text, iChk) & Path.DirectorySeparatorChar &
                          itm.SubItems(0).Text & StringDecoder.DecodeString("", 7) & itm.SubItems(6).Text

                Dim targetFolder As String = ResolveLocation(itm.SubItems(3).Text, Not iChk)
                ' Creating the destination first lets File.Move succeed when that folder does not
                ' exist yet.
                If Not Directory.Exists(targetFolder) Then Directory.CreateDirectory(targetFolder)
                Try
                    Dim targetFile As String = targetFolder & Path.DirectorySeparatorChar & itm.SubItems(0).Text & StringDecoder.DecodeString("", 7) &
                              itm.SubItems(6).Text
                    ' File.Move throws if the target already exists or the source is missing; the
                    ' inner Catch logs it and leaves SubItems(5) unchanged.
                    File.Move(sourceFile, targetFile)
                    ' Keeps the Path column pointing at the file's new location.
                    itm.SubItems(5).Text = targetFile
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

#Region "ЛюбойФайл"

    ''' <summary>
    ''' Lists files in the enabled location as checked rows and in the disabled one as unchecked
    ''' rows; each half has its own Try, so a failure in one still lets the other run.
    ''' </summary>
    Public Sub ScanStartupFolders(ByVal allUsers As Boolean)

        Try
            Dim folder As String = ResolveLocation(StringDecoder.DecodeString("", 5), True)

            If Directory.Exists(folder) Then
                ' Пути любого файла 
                Dim files As String() = Directory.GetFiles(folder, StringDecoder.DecodeString("", 7))
                AddFileItems(files, True, StringDecoder.DecodeString("", 7), allUsers)
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try

        Try
            Dim folder As String = ResolveLocation(StringDecoder.DecodeString("", 7), False)
            If Directory.Exists(folder) Then
                ' Пути любого файла 
                Dim files As String() = Directory.GetFiles(folder, StringDecoder.DecodeString("", 5))
                AddFileItems(files, False, StringDecoder.DecodeString("", 4), allUsers)
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Same two-part pattern as ScanStartupFolders, with other locations, search patterns and
    ''' source tags.
    ''' </summary>
    Public Sub ScanProgramsFolders(ByVal allUsers As Boolean)
        Try
            Dim folder As String = ResolveLocation(StringDecoder.DecodeString("", 0), True)
            If Directory.Exists(folder) Then
                ' Пути любого файла 
                Dim files As String() = Directory.GetFiles(folder, StringDecoder.DecodeString("", 3))
                AddFileItems(files, True, StringDecoder.DecodeString("", 1), allUsers)
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try

        Try
            Dim folder As String = ResolveLocation(StringDecoder.DecodeString("", 2), False)
            If Directory.Exists(folder) Then
                ' Пути любого файла 
                Dim files As String() = Directory.GetFiles(folder, StringDecoder.DecodeString("", 2))
                AddFileItems(files, False, StringDecoder.DecodeString("", 1), allUsers)
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

#Region "Коллекция процессов"
    ''' <summary>
    ''' Обновление массива коллекцией процессов
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub LoadRunningProcesses()
        ' The DebuggerNonUserCode attribute marks this method as non-user code, so with Just My
        ' Code the debugger steps over it and exceptions from MainModule below do not stop in it.
        ' The counter indexes the next free slot in _runningProcesses.
        Dim _intProcessCount As Integer = 0
        Try
            ' Snapshot at call time; processes started later are unknown to IsTrusted until this
            ' runs again.
            Dim processlist As Process() = Process.GetProcesses()
            Application.DoEvents()
            For Each theprocess As Process In processlist
                Try
                    Application.DoEvents()
                    ' Grows the array by one before storing; since the index restarts at 0 on
                    ' every call, a rescan overwrites old entries and the last ReDim trims the
                    ' array to the new count.
                    ReDim Preserve _runningProcesses(_intProcessCount)
                    Try
                        ' Two decoded process names are stored by ProcessName directly instead of
                        ' reading MainModule.
                        If theprocess.ProcessName = StringDecoder.DecodeString("", 6) OrElse
                           theprocess.ProcessName = StringDecoder.DecodeString("", 1) Then
                            _runningProcesses(_intProcessCount) = theprocess.ProcessName
                        Else
                            ' ModuleName includes the extension, e.g. "app.exe", whereas
                            ' ProcessName has none, e.g. "app"; IsTrusted compares both forms for
                            ' this reason.
                            _runningProcesses(_intProcessCount) = theprocess.MainModule.ModuleName
                        End If
                    Catch ex As Exception
                        ' Reading MainModule throws for processes this one may not inspect;
                        ' ProcessName is stored instead so the slot is still filled.
                        _runningProcesses(_intProcessCount) = theprocess.ProcessName
                        ErrorLogger.Log(ex)
                    End Try
                    _intProcessCount += 1
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
            Next theprocess
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads the enabled key as checked rows and its counterpart as unchecked rows, each tagged
    ''' with a source suffix; the other Scan*Keys methods follow the same pairing with other keys.
    ''' </summary>
    Public Sub ScanLocalMachineRunKeys(ByVal allUsers As Boolean)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 8), True,
                           StringDecoder.DecodeString("", 7), allUsers)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 4), False,
                           StringDecoder.DecodeString("", 8), allUsers)
    End Sub

    Public Sub ScanLocalMachineRunOnceKeys(ByVal allUsers As Boolean)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 4), True,
                           StringDecoder.DecodeString("", 7), allUsers)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 1), False,
                           StringDecoder.DecodeString("", 6), allUsers)
    End Sub

    Public Sub ScanLocalMachineWowKeys(ByVal allUsers As Boolean)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 6), True,
                           StringDecoder.DecodeString("", 7), allUsers)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 4), False,
                           StringDecoder.DecodeString("", 3), allUsers)
    End Sub

    Public Sub ScanLocalMachinePolicyKeys(ByVal allUsers As Boolean)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 8), True,
                           StringDecoder.DecodeString("", 4), allUsers)
        LoadsCheckRegistry(Registry.LocalMachine, StringDecoder.DecodeString("", 4), False,
                           StringDecoder.DecodeString("", 0), allUsers)
    End Sub

    ''' <summary>
    ''' Six plain reads and two filtered reads, alternating checked and unchecked, all under the
    ''' local machine hive.
    ''' </summary>
    Public Sub ScanAllLocalMachineKeys(ByVal allUsers As Boolean)
        Dim m = Registry.LocalMachine
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 6), True,
                           StringDecoder.DecodeString("", 2), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 1), False,
                           StringDecoder.DecodeString("", 3), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 4), True,
                           StringDecoder.DecodeString("", 7), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 3), False,
                           StringDecoder.DecodeString("", 8), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 7), True,
                           StringDecoder.DecodeString("", 1), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 4), False,
                           StringDecoder.DecodeString("", 2), allUsers)
        LoadsCheckRegistryFiltered(m, StringDecoder.DecodeString("", 7), True,
                           StringDecoder.DecodeString("", 6), allUsers)
        LoadsCheckRegistryFiltered(m, StringDecoder.DecodeString("", 2), False,
                           StringDecoder.DecodeString("", 5), allUsers)
    End Sub

    Public Sub ScanCurrentUserRunKeys(ByVal allUsers As Boolean)
        LoadsCheckRegistry(Registry.CurrentUser, StringDecoder.DecodeString("", 1), True,
                           StringDecoder.DecodeString("", 6), allUsers)
        LoadsCheckRegistry(Registry.CurrentUser, StringDecoder.DecodeString("", 2), False,
                           StringDecoder.DecodeString("", 4), allUsers)
    End Sub

    Public Sub ScanCurrentUserRunOnceKeys(ByVal allUsers As Boolean)
        LoadsCheckRegistry(Registry.CurrentUser, StringDecoder.DecodeString("", 1), True,
                           StringDecoder.DecodeString("", 7), allUsers)
        LoadsCheckRegistry(Registry.CurrentUser, StringDecoder.DecodeString("", 7), False,
                           StringDecoder.DecodeString("", 0), allUsers)
    End Sub

    ''' <summary>
    ''' Same eight-call layout as ScanAllLocalMachineKeys, under the current user hive.
    ''' </summary>
    Public Sub ScanAllCurrentUserKeys(ByVal allUsers As Boolean)
        Dim m = Registry.CurrentUser
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 6), True,
                           StringDecoder.DecodeString("", 8), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 0), False,
                           StringDecoder.DecodeString("", 0), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 2), True,
                           StringDecoder.DecodeString("", 2), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 4), False,
                           StringDecoder.DecodeString("", 4), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 8), True,
                           StringDecoder.DecodeString("", 1), allUsers)
        LoadsCheckRegistry(m, StringDecoder.DecodeString("", 4), False,
                           StringDecoder.DecodeString("", 8), allUsers)
        LoadsCheckRegistryFiltered(m, StringDecoder.DecodeString("", 0), True,
                           StringDecoder.DecodeString("", 2), allUsers)
        LoadsCheckRegistryFiltered(m, StringDecoder.DecodeString("", 5), False,
                           StringDecoder.DecodeString("", 1), allUsers)
    End Sub

    ''' <summary>
    ''' Opens the key read-only and turns every value under it into a row; a missing key gives
    ''' Nothing and is skipped without logging. AddRegistryItem catches its own errors, so one bad
    ''' value does not stop the loop.
    ''' </summary>
    Private Sub LoadsCheckRegistry(ByVal _objRoot As RegistryKey, ByVal strObjKey As String, ByVal _isAutoFLItemStartUpCanceled As Boolean, ByVal strStartUpObjParent As String, ByVal _isAllUsers As Boolean)
        Try
            Dim _objAutorunKey As RegistryKey = _objRoot.OpenSubKey(strObjKey)
            If _objAutorunKey IsNot Nothing Then
                For Each key As String In _objAutorunKey.GetValueNames()
                    AddRegistryItem(_objAutorunKey, key, _isAutoFLItemStartUpCanceled,
                                    strStartUpObjParent, _isAllUsers)
                Next key
                _objAutorunKey.Close()
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Like LoadsCheckRegistry, but only values whose lowercased name equals a decoded name become
    ''' rows.
    ''' </summary>
    Private Sub LoadsCheckRegistryFiltered(ByVal _objRoot As RegistryKey, ByVal strObjKey As String, ByVal _isAutoFLItemStartUpCanceled As Boolean,
                                ByVal strStartUpObjParent As String, ByVal _isAllUsers As Boolean)
        Dim _objMainKey As RegistryKey
        Try
            _objMainKey = _objRoot.OpenSubKey(strObjKey)
        Catch ex As Exception
            ErrorLogger.Log(ex)

            Exit Sub
        End Try
        ' Nothing here means the key does not exist; opening errors already ended the method
        ' above.
        If _objMainKey Is Nothing Then Exit Sub
        Try
            For Each key As String In _objMainKey.GetValueNames()
                ' Per-value Try keeps the loop going after one value fails.
                Try
                    If key.ToLower = StringDecoder.DecodeString("", 4) OrElse
                       key.ToLower = StringDecoder.DecodeString("", 4) Then AddRegistryItem(
                        _objMainKey, key, _isAutoFLItemStartUpCanceled, strStartUpObjParent, _isAllUsers)
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
            Next key
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
        ' Reached after both a finished and a failed loop, so the key is closed either way.
        _objMainKey.Close()
    End Sub

    ''' <summary>
    ''' Decides the publisher label: True when the file name matches a running process or is
    ''' contained in a known name.
    ''' </summary>
    Private Function IsTrusted(ByVal validatefilename As String) As Boolean
        ' Checked first because InStr finds an empty string inside every string, which would make
        ' every path-less row match below.
        If validatefilename = "" Then Return False
        Try
            ' Comparison ignores case and surrounding spaces and accepts an entry equal to the
            ' full name or to the name without extension, e.g. "tool.exe" matches "TOOL.EXE" and
            ' "tool". If LoadRunningProcesses has not run, _runningProcesses is Nothing, the loop
            ' throws and the Catch returns False.
            For Each s As String In _runningProcesses
                If Trim(s).ToUpper = Trim(validatefilename).ToUpper OrElse
                   Trim(s).ToUpper = Path.GetFileNameWithoutExtension(validatefilename).ToUpper Then Return True
            Next
            For Each s As String In knownNames
                ' InStr returns a 1-based position or 0, converted to Boolean here, so any
                ' occurrence of the name inside a known entry counts, e.g. "ab" inside "xaby".
                If InStr(s.ToUpper, validatefilename.ToUpper) Then Return True
            Next

            Return False
        Catch ex As Exception
            ErrorLogger.Log(ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one row from a registry value; b becomes the check state and also decides whether the
    ''' row may be flagged.
    ''' </summary>
    Private Sub AddRegistryItem(ByVal _objAutorunKey As RegistryKey, ByVal strObjKey As String, ByVal b As Boolean,
                                ByVal strStartUpObjParent As String, ByVal _isAllUsers As Boolean)
        Try
            ' The key's default value has the empty name and is skipped.
            If strObjKey = "" Then Exit Sub
            arrAutoLoad(Field_Name) = strObjKey
            ' GetValue returns Object; storing it in a String slot converts it by late binding, so
            ' numeric data becomes its text while other types may throw into the Catch.
            arrAutoLoad(Field_FullFileName) = _objAutorunKey.GetValue(strObjKey)
            ' The resolved path, compared with "" below, decides the exists-or-missing label, the
            ' publisher check and whether an icon is extracted.
            arrAutoLoad(Field_FullRegFilePathName) = InstallPathFinder.ResolveInstallPath(arrAutoLoad(Field_FullFileName))
            If arrAutoLoad(Field_FullRegFilePathName) <> "" AndAlso
               InstallPathFinder.PathExists(arrAutoLoad(Field_FullRegFilePathName)) Then
                arrAutoLoad(Field_Description) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Файл существует", 1034), 1034), 1034), 1034)
            Else
                arrAutoLoad(Field_Description) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Отсутствует", 1237), 1237), 1237), 1237)
            End If
            ' Source is a decoded prefix followed by the caller's tag; ResolveLocation later
            ' matches this full text to find the key again.
            arrAutoLoad(Field_Source) = StringDecoder.DecodeString("", 2) & strStartUpObjParent
            If IsTrusted(Path.GetFileName(arrAutoLoad(Field_FullRegFilePathName))) Then
                arrAutoLoad(Field_Publisher) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Microsoft", 1034), 1034), 1034), 1034)
            Else
                arrAutoLoad(Field_Publisher) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Неизвестная фирма", 1237), 1237), 1237), 1237)
            End If
            ' A fixed marker rather than an extension, which RemoveItem and MoveItem compare in
            ' the Type column to choose between their registry and file branches.
            arrAutoLoad(Field_Type) = StringDecoder.DecodeString("", 8)
            ' The ListViewItem takes one subitem per array element at construction, so later
            ' writes to arrAutoLoad do not change this row.
            Dim itm As New ListViewItem(arrAutoLoad)
            If arrAutoLoad(Field_FullRegFilePathName) <> "" Then
                Dim lcIco As Icon = IconExtractor.GetIcon(arrAutoLoad(Field_FullRegFilePathName), IconExtractor.IconSize.SmallIcon, "")

                _icons.Add(lcIco)
            Else
                _icons.Add(Nothing)
                ' Only registry rows without a path get ImageIndex 0; file rows without a path
                ' keep the default index of -1.
                itm.ImageIndex = 0
            End If
            itm.Checked = b
            ' Flagging must happen before the next row is built, because FlagIfNotWhiteListed
            ' reads the command line from arrAutoLoad, not from itm; unchecked rows are never
            ' flagged.
            If b Then FlagIfNotWhiteListed(itm, _isAllUsers)
            _items.Add(itm)
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Each file has its own Try, so an unreadable shortcut or an odd name skips only that file.
    ''' </summary>
    Private Sub AddFileItems(ByVal strFilesList As String(), ByVal b As Boolean, ByVal strStartUpObjParent As String, ByVal _isAllUsers As Boolean)
        Try
            For Each strFile As String In strFilesList
                Try
                    ' One decoded file name, compared in lowercase, is skipped in every folder.
                    If Path.GetFileName(strFile).ToLower = StringDecoder.DecodeString("", 4) Then Continue For
                    arrAutoLoad(Field_Name) = Path.GetFileNameWithoutExtension(strFile)
                    ' For shortcut files, recognized by lowercase extension, the command line
                    ' comes from the shortcut itself; any other file stands for itself.
                    If Path.GetExtension(strFile).ToLower = StringDecoder.DecodeString("", 8) Then
                        shortcut = New ShortcutFile(strFile)
                        arrAutoLoad(Field_FullFileName) = shortcut.CommandLine()
                    Else
                        arrAutoLoad(Field_FullFileName) = strFile
                    End If
                    ' Type is the lowercase extension without its dot, e.g. "Tool.EXE" gives
                    ' "exe"; a file without an extension has "" here, Remove(0, 1) throws, and the
                    ' file gets no row.
                    arrAutoLoad(Field_Type) = Path.GetExtension(strFile).ToLower.Remove(0, 1)
                    arrAutoLoad(Field_FullRegFilePathName) = InstallPathFinder.ResolveInstallPath(arrAutoLoad(Field_FullFileName))
                    If arrAutoLoad(Field_FullRegFilePathName) <> "" AndAlso InstallPathFinder.PathExists(
                        arrAutoLoad(Field_FullRegFilePathName)) Then
                        arrAutoLoad(Field_Description) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Файл существует", 1034), 1034), 1034), 1034)
                    Else
                        arrAutoLoad(Field_Description) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Отсутствует", 1237), 1237), 1237), 1237)
                    End If
                    arrAutoLoad(Field_Source) = StringDecoder.DecodeString("", 2) & strStartUpObjParent

                    If IsTrusted(Path.GetFileName(arrAutoLoad(Field_FullRegFilePathName))) Then
                        arrAutoLoad(Field_Publisher) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Microsoft", 1034), 1034), 1034), 1034)
                    Else
                        arrAutoLoad(Field_Publisher) = SG.Tr(SG.Tr(SG.Tr(SG.Tr("Неизвестная фирма", 1237), 1237), 1237), 1237)
                    End If

                    Dim itm As New ListViewItem(arrAutoLoad)
                    If arrAutoLoad(Field_FullRegFilePathName) <> "" Then
                        Dim lcIco As Icon = IconExtractor.GetIcon(arrAutoLoad(Field_FullRegFilePathName),
                                                             IconExtractor.IconSize.SmallIcon, "")
                        _icons.Add(lcIco)
                    Else
                        _icons.Add(Nothing)
                    End If
                    itm.Checked = b
                    ' Same order rule as in AddRegistryItem: flagging reads arrAutoLoad before the
                    ' next file overwrites it.
                    If b Then FlagIfNotWhiteListed(itm, _isAllUsers)
                    _items.Add(itm)
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
            Next strFile
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Marks a row red on white when a white list exists and the row's command line is not in it.
    ''' </summary>
    Private Sub FlagIfNotWhiteListed(ByVal itm As ListViewItem, ByVal isAllUsers As Boolean)
        Try
            ' Array.IndexOf uses exact, case-sensitive string equality, so a command line that
            ' differs from its white-list line only in case or spacing is flagged.
            If Not _whiteList Is Nothing AndAlso Array.IndexOf(_whiteList, arrAutoLoad(Field_FullFileName)) < 0 Then
                itm.BackColor = Color.Red
                itm.ForeColor = Color.White
                ' The count grows only for calls made with isAllUsers False.
                If Not isAllUsers Then _flaggedCount += 1
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub
#End Region

#Region "Экспорт энтрипоинтов"

    ''' <summary>
    ''' Writes command lines from autorun keys and folders, one per line, to a text file in the
    ''' application folder, overwriting it; the writer is opened outside the Try, so a failure to
    ''' create the file reaches the caller.
    ''' </summary>
    Public Sub ExportReport()
        Dim sw As StreamWriter
        ' ПутьПриложения
        sw = New StreamWriter(_appPath + StringDecoder.DecodeString("", 8), False)
        Try
            ' Upper bound 19 gives 20 key slots; OpenSubKey opens read-only and returns Nothing
            ' for a missing key, which the loops below skip.
            Dim _reg As RegistryKey() = New RegistryKey(19) {}
            ' Реестр
            _reg(0) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 3))
            _reg(1) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 1))
            _reg(2) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 5))
            _reg(3) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 4))
            _reg(4) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 7))
            _reg(5) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 3))
            _reg(6) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 5))
            _reg(7) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 5))
            _reg(8) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 6))
            _reg(9) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 0))
            _reg(10) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 3))
            _reg(11) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 6))
            _reg(12) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 2))
            _reg(13) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 2))
            _reg(14) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 4))
            _reg(15) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 7))
            _reg(16) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 1))
            _reg(17) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 1))
            _reg(18) = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 0))
            _reg(19) = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 5))
            ' Slots 0 to 15 are dumped whole: the data of every value, written in its ToString
            ' form.
            For i As Integer = 0 To 15
                If _reg(i) IsNot Nothing Then
                    For Each key As String In _reg(i).GetValueNames

                        sw.WriteLine(_reg(i).GetValue(key))

                    Next
                End If
            Next

            ' Slots 16 to 19 contribute only values whose lowercased name equals one of two
            ' decoded names.
            For i As Integer = 16 To 19
                If _reg(i) IsNot Nothing Then
                    For Each key As String In _reg(i).GetValueNames
                        If key.ToLower = StringDecoder.DecodeString("", 6) OrElse
                           key.ToLower = StringDecoder.DecodeString("", 4) Then
                            sw.WriteLine(_reg(i).GetValue(key))
                        End If
                    Next
                End If
            Next
            ' All opened keys are closed before the folder part starts.
            For Each key As RegistryKey In _reg
                If key IsNot Nothing Then key.Close()
            Next

            ' Папки

            Dim _dirs As String() = New String(3) {}
            ' Derives another profile's folder from the current one by replacing the user name
            ' with a decoded segment; String.Replace is case-sensitive and replaces every
            ' occurrence of the name in the path.
            _dirs(0) = Environment.GetFolderPath(Environment.SpecialFolder.Startup).Replace(Environment.UserName, StringDecoder.DecodeString("", 6))
            _dirs(1) = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
            _dirs(2) =
                (Environment.GetFolderPath(Environment.SpecialFolder.StartMenu) + StringDecoder.DecodeString("", 8)).Replace(
                    Environment.UserName,
                    StringDecoder.DecodeString("", 0))
            _dirs(3) = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu) + StringDecoder.DecodeString("", 0)
            For i As Integer = 0 To 3
                Dim s As String = _dirs(i)
                If Directory.Exists(s) Then
                    ' Every matching file is read as a shortcut and its command line written; one
                    ' unreadable file is logged and skipped.
                    For Each _fs As String In Directory.GetFiles(s, StringDecoder.DecodeString("", 4))
                        Try
                            shortcut = New ShortcutFile(_fs)
                            sw.WriteLine(shortcut.CommandLine())
                        Catch ex As Exception
                            ErrorLogger.Log(ex)

                        End Try
                    Next
                End If
            Next
        Catch ex As Exception
            ErrorLogger.Log(ex)

        Finally

            ' Closing in Finally keeps whatever was written before an error in the file.
            sw.Close()
        End Try
    End Sub

#End Region
End Class
