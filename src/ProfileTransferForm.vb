' A Windows Forms dialog that relocates a folder picked in a shared list view, or returns it to a
' computed default place, and rewrites the matching registry value to point at the new location.
' The constructor reads the selected row of _listContext.lvMenuPerform: column 0 is the shown
' name, column 1 the current path, column 2 the registry value name and column 3 the marker that
' picks the hive. OkClick validates the target with CheckToEmptyField and calls MovingComponent,
' while DeleteClick confirms and calls MoveToDefaultLocation. Both pass through MoveFolder or
' CopyFolder, which share _sourceDirectory, _targetDirectory and the _isDone success flag with the
' recursive copy helpers. Both handlers then clear the list, refill it with LoadStartup, call
' ListRefresher.External_Update and close the form.
Imports System.IO
Imports Localizator
Imports Microsoft.Win32

''' <summary>
''' Each instance works on whatever row is selected in the shared list when it is constructed. Its
''' results reach the rest of the program only through the refilled list and the registry.
''' </summary>
Public Class ProfileTransferForm
    Inherits BaseForm

    '---------------------------------------------------------------------------------------------------------
    '  Объявление переменных
    '---------------------------------------------------------------------------------------------------------
    Public Shared _listContext As ListContext
    '``````````````````````````````````````````````````````````````````````````````````````````````````````
    Private Shared TempLVItem As ListViewItem                       ' переменная для добавления значений
    ''' <summary>
    ''' Shared across instances. LoadStartup reassigns it for each hive it opens and closes it at
    ''' the end of that block.
    ''' </summary>
    Private Shared TempKeys As RegistryKey                          ' создание переменной для работы с реестром
    '``````````````````````````````````````````````````````````````````````````````````````````````````````
    Private _Component As String                                    ' Переменная для проверки компонента для перемещения
    ''' <summary>
    ''' The success flag of the current copy. The wrappers seed it from CreateDest, and any failure
    ''' in the private CopyFolder, CopySubfolders or CopyFiles sets it to False. MoveFolder deletes
    ''' the source only while it is still True, and both callers skip the registry write when it
    ''' ends up False.
    ''' </summary>
    Private _isDone As Boolean                                      ' Перемещение закончено
    ''' <summary>
    ''' Count adds to this rather than overwriting it, so it holds the sum over every directory
    ''' visited by CountSourceFiles.
    ''' </summary>
    Private _totalFiles As Long                                     ' общее количество файлов
    ''' <summary>
    ''' CopySubfolders cuts this path's length off every nested directory to rebuild its relative
    ''' path under _targetDirectory. Both fields must therefore stay fixed for the whole recursive
    ''' copy.
    ''' </summary>
    Private _sourceDirectory As String                              ' директория источник
    Private _targetDirectory As String                              ' директория приемник
    '---------------------------------------------------------------------------------------------------------

    '``````````````````````````````````````````````````````````````````````````````````````````````````````
    ''' <summary>
    ''' Конструктор класса
    ''' </summary>
    Public Sub New()
        '
        ' Требуется для поддержки конструктора форм Windows.
        '
        InitializeComponent()
        ' The picture is loaded from resources before the selected row is read, so it is shown
        ' even when no row is selected.
        pictureEdit1.Image = ImageLoader.GetImageFromResources(StringDecoder.DecodeString("", 2))
        ' _listContext must be assigned before the form is created, because it is read here at
        ' once. With no row selected, the labels keep their designer text and Del keeps its
        ' designer state.
        If _listContext.lvMenuPerform.SelectedItems.Count <> 0 Then
            label1.Text = _listContext.lvMenuPerform.SelectedItems(0).Text
            ' Label2 becomes the source path for both the move in OkClick and the restore in
            ' DeleteClick. An empty Label2 changes the behaviour of the browse button, of
            ' validation and of DeleteClick.
            Me.Label2.Text = _listContext.lvMenuPerform.SelectedItems(0).SubItems(1).Text         ' Отображаем путь расположения
            ' Del is enabled only when IsDefaultPath reports that the shown path differs from the
            ' default computed for the value name in column 2. It is also enabled for value names
            ' that IsDefaultPath does not recognise, because those always return False.
            Del.Enabled = Not (Me.IsDefaultPath(_listContext.lvMenuPerform.SelectedItems(0).SubItems(2).Text, Me.Label2.Text))
        End If
        ' Runs after the labels have been filled from the row, so that only the fixed captions,
        ' the radio items and the title are replaced.
        Me.Retranslate()
    End Sub

    ''' <summary>
    ''' Перевод интерфейса
    ''' </summary>
    Public Sub Retranslate()
        ' Each caption comes from SG.Tr, called with a decoded key, a numeric id and an empty
        ' argument array.
        Label3.Text = SG.Tr(StringDecoder.DecodeString("", 3), 1643, New Object() {})
        Label4.Text = SG.Tr(StringDecoder.DecodeString("", 0), 1644, New Object() {})
        '
        Label5.Text = SG.Tr(StringDecoder.DecodeString("", 7), 1645, New Object() {})
        ' This passes the result of SG.Tr for id 1646 through SG.Tr again with the same id, the
        ' same id that item 0's description uses below.
        radioGroup1.EditValue = SG.Tr(SG.Tr(StringDecoder.DecodeString("", 8), 1646, New Object() {}), 1646, New Object() {})
        '
        Del.Text = SG.Tr(StringDecoder.DecodeString("", 7), 1608, New Object() {})
        ' The Ok caption reuses id 1269 and the cancel caption id 1016, which are shared with
        ' other parts of the program rather than taken from this form's 16xx range.
        Ok.Text = SG.Tr(StringDecoder.DecodeString("", 8), 1269, New Object() {})
        btnCancel.Text = SG.Tr(StringDecoder.DecodeString("", 5), 1016, New Object() {})
        '
        Me.Text = SG.Tr(StringDecoder.DecodeString("", 3), 1651, New Object() {})
        '
        Me.radioGroup1.Properties.Items(0).Description = SG.Tr(StringDecoder.DecodeString("", 8), 1646, New Object() {})
        ' Items 1 and 2 take ids 1648 and 1650. OkClick and DeleteClick compare SelectedIndex as
        ' text against decoded markers, so the order of these items must stay in step with those
        ' comparisons.
        Me.radioGroup1.Properties.Items(1).Description = SG.Tr(StringDecoder.DecodeString("", 0), 1648, New Object() {})
        Me.radioGroup1.Properties.Items(2).Description = SG.Tr(StringDecoder.DecodeString("", 1), 1650, New Object() {})
        '

    End Sub

    ''' <summary>
    ''' Обрабатываем кнопку поиска папки
    ''' </summary>
    Private Sub buttonSearchFolderClick(ByVal sender As Object, ByVal e As EventArgs)
        ' задаем свойства отображения окна
        folderBrowserDialog1.ShowNewFolderButton = True
        ' After OK, the path gets a trailing piece if it does not already end with the checked
        ' string. When Label2 holds a path, the last segment of that path is appended: for
        ' example, a Label2 path ending in \Documents adds Documents to the chosen folder.
        ' Otherwise the name in column 0 of the selected row is appended. A cancelled dialog
        ' leaves buttonEdit1 unchanged.
        folderBrowserDialog1.Description = SG.Tr(StringDecoder.DecodeString("", 4), 1615, New Object() {})
        ' Открываем окно
        If folderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' Определяем полученный путь
            Dim currentDir As String = folderBrowserDialog1.SelectedPath
            ' Проверяем есть ли в конце пути \
            If currentDir.EndsWith(StringDecoder.DecodeString("", 0)) = False Then
                ' если нет, добавляем
                currentDir = currentDir & StringDecoder.DecodeString("", 7)
            End If
            ' если компонент для перемещения
            If Label2.Text <> "" Then
                ' задаем готовый путь в текстовое поле
                buttonEdit1.Text = currentDir + System.IO.Path.GetFileName(Label2.Text)
            Else
                ' задаем готовый путь в текстовое поле
                buttonEdit1.Text = currentDir + _listContext.lvMenuPerform.SelectedItems(0).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Закрываем форму созидания пути расположения файла или папки
    ''' </summary>
    Private Sub BtnCancelClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Closes the form without touching any files, the registry or the list.
        Close()
    End Sub

    ''' <summary>
    ''' Обработка выбранного действия
    ''' </summary>
    Private Sub OkClick(ByVal sender As Object, ByVal e As EventArgs)
        ' result holds the outcome of validation, and number turns it into the 1/0 test used
        ' below.
        Dim result As Boolean
        Dim number As Integer
        ' CheckToEmptyField shows its own error or question box and returns False on any problem,
        ' so OkClick does nothing further in that case.
        result = CheckToEmptyField()
        '--------LEVEL 0--LEVEL----------
        ' проверяем наличие пустых полей
        ' и задаем индекс для проверки 
        ' нажатой кнопки
        If result Then
            ' The If below treats any nonzero number as True, so only a validation that passed
            ' reaches the copy.
            number = 1
        Else
            number = 0
        End If
        '--------LEVEL 0-----------------
        ' если все поля заполнены
        If number Then
            ' The wait cursor is set before the folder copy, which can take a long time on large
            ' trees.
            Cursor = Cursors.WaitCursor
            ' Any exception from the copy, the registry write or the list reload is logged here,
            ' and the form still closes afterwards.
            Try
                '--------LEVEL 1--LEVEL----------
                ' проверяем ключ, отмеченный в 
                ' radioGroup1
                If Me.radioGroup1.SelectedIndex.ToString() = StringDecoder.DecodeString("", 7) Then
                    ' All three branches pass the same row data: column 3 as the hive marker,
                    ' column 2 as the value name, Label2 as the source and buttonEdit1 as the
                    ' destination. Only Flag differs. MovingComponent compares Flag with its own
                    ' two markers, and a Flag matching neither skips the file step and goes
                    ' straight to the registry write.
                    MovingComponent(StringDecoder.DecodeString("", 5), _listContext.lvMenuPerform.SelectedItems(0).SubItems(3).Text, _listContext.lvMenuPerform.SelectedItems(0).SubItems(2).Text, Me.Label2.Text, buttonEdit1.Text)
                ElseIf Me.radioGroup1.SelectedIndex.ToString() = StringDecoder.DecodeString("", 6) Then
                    ' This branch passes the same Flag as the first one, so radio items 0 and 1
                    ' lead to identical calls.
                    MovingComponent(StringDecoder.DecodeString("", 5), _listContext.lvMenuPerform.SelectedItems(0).SubItems(3).Text, _listContext.lvMenuPerform.SelectedItems(0).SubItems(2).Text, Me.Label2.Text, buttonEdit1.Text)
                Else
                    MovingComponent(StringDecoder.DecodeString("", 0), _listContext.lvMenuPerform.SelectedItems(0).SubItems(3).Text, _listContext.lvMenuPerform.SelectedItems(0).SubItems(2).Text, Me.Label2.Text, buttonEdit1.Text)
                End If
                '--------LEVEL 1-----------------
                ' не блокируем форму
                Application.DoEvents()
                ' чистим всё (полностью удаляем строки из списка)
                _listContext.lvMenuPerform.Items.Clear()
                ' обновляем список
                LoadStartup(_listContext.lvMenuPerform)
                ' Runs only after lvMenuPerform has been cleared and refilled by LoadStartup. An
                ' exception from the reload skips it.
                ListRefresher.External_Update()
            Catch ex As Exception
                ' Logged only. The Close after the Try still runs, so the user gets no separate
                ' failure message from this handler.
                ErrorLogger.Log(ex)
            End Try
            ' закрываем форму
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Обновляем значками автозапуска
    ''' </summary>
    Public Sub LoadStartup(ByVal list As ListView)
        ' Four slots, indices 0 to 3, matching the four columns that the rest of the form reads as
        ' SubItems(0) to SubItems(3). The same array is refilled for every row.
        Dim Values(3) As String                                     ' переменная для добавления значений
        ' The first block adds exactly one row from an HKLM subkey. If that subkey is missing,
        ' OpenSubKey returns Nothing and GetValue throws; the error is caught and logged, and the
        ' HKCU block below still runs.
        Try
            ' открытие подключа чтобы проверить его на наличие значений
            TempKeys = Registry.LocalMachine.OpenSubKey(StringDecoder.DecodeString("", 3))
            ' имя
            Values(0) = GetDisplayName(StringDecoder.DecodeString("", 3))
            ' директория
            Values(1) = Convert.ToString(TempKeys.GetValue(StringDecoder.DecodeString("", 1)))
            ' ключ, где расположен этот подключ
            Values(2) = StringDecoder.DecodeString("", 3)
            ' расположение
            Values(3) = StringDecoder.DecodeString("", 3)
            ' создаем новый элемент
            TempLVItem = New Global.System.Windows.Forms.ListViewItem(Values)
            ' Maroon means NeedDelete matched: the value name is in its list and the path equals
            ' the default. Navy means the path differs from the default. Black means the path is
            ' at its default but the name is not in that list. A name that IsDefaultPath does not
            ' recognise yields False there, so it fails NeedDelete and always comes out Navy.
            If Me.NeedDelete(Values(2), Values(1)) Then
                TempLVItem.ForeColor = Color.Maroon
            ElseIf Not IsDefaultPath(Values(2), Values(1)) Then
                TempLVItem.ForeColor = Color.Navy
            Else
                TempLVItem.ForeColor = Color.Black
            End If
            ' Rows are appended, so the caller must clear the list first to avoid duplicates, as
            ' OkClick and DeleteClick do.
            list.Items.Add(TempLVItem)
            ' Close is reached only on success; an exception skips straight to the log call.
            TempKeys.Close()
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
        ' The second block adds one row for every value in an HKCU subkey. The value name goes
        ' into column 2, its data into column 1, and the display name comes from GetDisplayName.
        Try
            ' открытие подключа чтобы проверить его на наличие значений
            TempKeys = Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 8))
            ' перебираем в цикле
            For Each Item As String In TempKeys.GetValueNames()
                ' имя
                Values(0) = GetDisplayName(Item)
                ' директория
                Values(1) = Convert.ToString(TempKeys.GetValue(Item))
                ' ключ, где расположен этот подключ
                Values(2) = Item
                ' расположение
                Values(3) = StringDecoder.DecodeString("", 1)
                ' создаем новый элемент
                TempLVItem = New Global.System.Windows.Forms.ListViewItem(Values)
                ' These are the same colour rules as for the HKLM row, applied to each enumerated
                ' value.
                If Me.NeedDelete(Values(2), Values(1)) Then
                    TempLVItem.ForeColor = Color.Maroon
                ElseIf Not IsDefaultPath(Values(2), Values(1)) Then
                    TempLVItem.ForeColor = Color.Navy
                Else
                    TempLVItem.ForeColor = Color.Black
                End If
                list.Items.Add(TempLVItem)
            Next
            ' A failure partway through the loop leaves the rows added so far in the list.
            TempKeys.Close()
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ' Реализации некоторых методов
    '**********************************************************************************************************


    ''' <summary>
    ''' Добавление значений в реестр
    ''' </summary>
    ''' в src - Путь до файла по умолчанию
    ''' В dsk - Путь до файла, который мы сместили
    Public Sub MovingComponent(ByVal Flag As String, ByVal [Default] As String, ByVal ExportKey As String, ByVal src As String, ByVal dsk As String)
        ' Flagg is 1 only when both paths are non-empty. Otherwise the file step is skipped, but
        ' the registry write below still happens.
        Dim Flagg As Integer                                                    ' переменные для флагов
        ' Only the file step is guarded here. The registry write after End Try runs outside this
        ' handler, so its exceptions reach the caller's Catch.
        Try
            '--------LEVEL 0--LEVEL----------
            ' если путь не указан
            ' или 
            ' Путь до файла не указан
            ' пропускаем перемещение файла
            ' или папки
            If src <> "" AndAlso dsk <> "" Then
                ' For example, src "C:\Users\x\Docs" with dsk "D:\Docs" gives 1, while an empty
                ' Label2 as src gives 0.
                Flagg = 1
            Else
                Flagg = 0
            End If
            '--------LEVEL 0-----------------
            If Flagg <> 0 Then
                ' One marker moves the folder (deleting the source) and the other copies it. When
                ' _isDone comes back False, the Sub exits before the registry write, so the value
                ' keeps pointing at the old location.
                If Flag = StringDecoder.DecodeString("", 7) Then
                    ' перемещаем папку с удалением источника
                    MoveFolder(src, dsk, True)
                    ' For a move that fails partway, MoveFolder has already kept the source, so
                    ' exiting here leaves both the files and the registry on the old path.
                    If Not _isDone Then Exit Sub
                ElseIf Flag = StringDecoder.DecodeString("", 4) Then
                    ' копируем папку
                    CopyFolder(src, dsk, True)
                    ' After a failed copy, any files already copied stay at dsk, but the registry
                    ' is not changed.
                    If Not _isDone Then Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Any unexpected exception in the file step also prevents the registry write.
            ErrorLogger.Log(ex)
            Exit Sub
        End Try
        '--------LEVEL 01--LEVEL---------
        ' проверяем путь для отметки 
        ' расположения добавляемой переменной
        If [Default] = StringDecoder.DecodeString("", 2) Then
            ' создаем и/или открываем подключ указанный 
            ' в параметрах в реестре HKCU и вносим в него 
            ' записи строкового параметра, если он существует, то заменяет его
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 2))
                ' CreateSubKey opens the subkey or creates it, and SetValue replaces any existing
                ' value of that name with dsk as an expandable string. If [Default] matches
                ' neither marker, nothing is written.
                key.SetValue(ExportKey, dsk, RegistryValueKind.ExpandString)
            End Using
        ElseIf [Default] = StringDecoder.DecodeString("", 8) Then
            ' то же самое, только для HKLM 
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 5))
                ' Writing under HKLM needs administrative rights. A refusal throws here, outside
                ' this method's Try, and OkClick logs it.
                key.SetValue(ExportKey, dsk, RegistryValueKind.ExpandString)
            End Using
        End If
        '--------LEVEL 01----------------
    End Sub

    ''' <summary>
    ''' Проверка полей перед перемещением
    ''' </summary>
    Private Function CheckToEmptyField() As Boolean
        '--------LEVEL 0--LEVEL----------------------
        ' если строка с путем указания
        ' пуста, то выставляем алерт и выходим
        ' из проверки значений полей
        If buttonEdit1.Text = "" Then
            ' An empty target shows an error, returns focus to the text box and stops validation
            ' before any other check.
            MessageBox.Show(SG.Tr(StringDecoder.DecodeString("", 0), 1616, New Object() {}), SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 7), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), MessageBoxButtons.OK, MessageBoxIcon.Error)
            buttonEdit1.Focus()
            Return False
        End If
        '--------LEVEL 0--LEVEL----------------------
        ' проверим указанный путь для перемещения
        ' если его длина не длиннее указанного значения
        If buttonEdit1.Text.Length <= 3 Then
            ' Paths of three characters or fewer are rejected, for example a bare drive root such
            ' as "D:\" or a plain "D:".
            MessageBox.Show(SG.Tr(StringDecoder.DecodeString("", 3), 1617, New Object() {}), SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 3), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), MessageBoxButtons.OK, MessageBoxIcon.Error)
            buttonEdit1.Focus()
            Return False
        End If
        '--------LEVEL 0--LEVEL----------------------
        ' если определен путь для перемещения
        ' компонента
        If Me.Label2.Text <> "" Then
            ' проверяем, совпадает ли диск 
            ' нового пути и исходного
            If buttonEdit1.Text(0).ToString().ToLower() = Me.Label2.Text(0).ToString().ToLower() Then
                ' Only the first characters are compared, without regard to case. For example,
                ' "c:\new" and "C:\Users\x" both start with c and trigger the Yes/No question, and
                ' No cancels the operation.
                Dim Dd As DialogResult
                Dd = MessageBox.Show(SG.Tr(StringDecoder.DecodeString("", 2), 1618, New Object() {}), SG.Tr(SG.Tr(StringDecoder.DecodeString("", 4), 1035, New Object() {}), 1035, New Object() {}), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' Answering Yes falls through to the identical-path check, so the same path on the
                ' same drive first shows the question and then the error.
                If Dd = DialogResult.No Then
                    ' выходим если отменяем
                    Return False
                End If
            End If
            'Отмена перемещения вследствие совпадения путей
            If buttonEdit1.Text.ToLower() = Me.Label2.Text.ToLower() Then
                ' The comparison ignores case, so "C:\Data" and "c:\data" count as the same path
                ' and are rejected.
                MessageBox.Show(SG.Tr(StringDecoder.DecodeString("", 4), 1619, New Object() {}), SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 5), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), MessageBoxButtons.OK, MessageBoxIcon.Error)
                buttonEdit1.Focus()
                Return False
            End If
            '--------LEVEL 1-----------------
        End If
        ' When Label2 is empty, only the empty and length checks have been applied before this
        ' True.
        Return True
        '--------LEVEL 0-----------------------
    End Function

    ''' <summary>
    ''' Возвращаем отображаемое имя ключа
    ''' </summary>
    Public Function GetDisplayName(ByVal name As String) As String
        ' Lower-casing makes matching case-insensitive. An unmatched name is returned in its
        ' lower-cased form, so "MyApp" comes back as "myapp".
        name = name.ToLower()
        ' Each known lower-case name maps to the result of SG.Tr for its own id. The first
        ' matching Case wins.
        Select Case name
            Case "{f3aa016d-743f-46b5-956d-d8811d543838}" : Return SG.Tr(StringDecoder.DecodeString("", 5), 1620, New Object() {})
            Case "app init dlls" : Return SG.Tr(StringDecoder.DecodeString("", 1), 1621, New Object() {})
            Case "appsetup" : Return SG.Tr(StringDecoder.DecodeString("", 4), 1622, New Object() {})
            Case "autocheck select" : Return SG.Tr(StringDecoder.DecodeString("", 3), 1623, New Object() {})
            Case StringDecoder.DecodeString("", 2) : Return SG.Tr(StringDecoder.DecodeString("", 2), 1153, New Object() {})
            Case "autodialdll" : Return SG.Tr(StringDecoder.DecodeString("", 3), 1624, New Object() {})
            Case "autodial" : Return SG.Tr(StringDecoder.DecodeString("", 3), 1625, New Object() {})
            Case "autoexec" : Return SG.Tr(StringDecoder.DecodeString("", 2), 1626, New Object() {})
            Case "bho" : Return SG.Tr(StringDecoder.DecodeString("", 1), 1627, New Object() {})
            Case "browser helper objects" : Return SG.Tr(StringDecoder.DecodeString("", 0), 1628, New Object() {})
            Case "component categories" : Return SG.Tr(StringDecoder.DecodeString("", 3), 1629, New Object() {})
            Case "dnsapi dll" : Return SG.Tr(StringDecoder.DecodeString("", 1), 1630, New Object() {})
            Case "drivers32" : Return SG.Tr(StringDecoder.DecodeString("", 4), 1631, New Object() {})
            Case "expset40c" : Return SG.Tr(StringDecoder.DecodeString("", 0), 1632, New Object() {})
            Case "image file execution options" : Return SG.Tr(StringDecoder.DecodeString("", 8), 1633, New Object() {})
            Case "hook scripts on shell startup" : Return SG.Tr(StringDecoder.DecodeString("", 0), 1634, New Object() {})
            Case "load" : Return SG.Tr(StringDecoder.DecodeString("", 7), 1635, New Object() {})
            Case "netcache" : Return SG.Tr(StringDecoder.DecodeString("", 6), 1636, New Object() {})
            Case "os2loadpath" : Return SG.Tr(StringDecoder.DecodeString("", 0), 1637, New Object() {})
            Case "policies" : Return SG.Tr(StringDecoder.DecodeString("", 5), 1137, New Object() {})
            Case "run services once" : Return SG.Tr(StringDecoder.DecodeString("", 6), 1638, New Object() {})
            Case "run services" : Return SG.Tr(StringDecoder.DecodeString("", 6), 1639, New Object() {})
            Case "wenaccess exec" : Return SG.Tr(StringDecoder.DecodeString("", 5), 2579, New Object() {})
            Case Else
                ' Unknown names are shown as they are, after lower-casing.
                Return name
        End Select
    End Function

    ''' <summary>
    ''' Проверяем ключ на необходимость удаления после перерегистрации
    ''' </summary>
    Private Function NeedDelete(ByVal _temp_PathKeys As String, ByVal _temp_Path As String) As Boolean
        ' The comparison is done on the lower-cased name against the lower-case list below, so
        ' case in the registry does not matter.
        _temp_PathKeys = _temp_PathKeys.ToLower()
        ' Six names, indices 0 to 5. A row is flagged only when its name is one of these and
        ' IsDefaultPath also confirms that its path is the default.
        Dim mas As String() = New String(5) {"browser helper objects", "policies", "component categories", "wenaccess exec", "{f3aa016d-743f-46b5-956d-d8811d543838}", "autocheck select"}
        For Each temp In mas
            If _temp_PathKeys = temp Then
                ' IsDefaultPath gets the lower-cased name here. It lower-cases the name itself as
                ' well, so the result is the same either way.
                If Me.IsDefaultPath(_temp_PathKeys, _temp_Path) Then
                    Return True
                End If
            End If
        Next
        ' False covers both a name outside the list and a listed name whose path is not at its
        ' default.
        Return False
    End Function

    ''' <summary>
    ''' Проверяем путь каталога
    ''' </summary>
    Public Function IsDefaultPath(ByVal name As String, ByVal pathToComponent As String) As Boolean
        ' status stays False on every path through the method except the early Return True, so any
        ' name or path without a match reports False.
        Dim status As Boolean = False
        Dim WindowsSystem As String = ""                                        ' папка системы
        ' Built from the root of the profile's drive plus "Users\" and the user name. For example,
        ' a profile on C: for user x gives "C:\Users\x", to which the matched Case appends its
        ' decoded suffix.
        Dim WindowsTemp As String = Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)) + "Users\" + Environment.UserName      ' папка пользователя

        ' Visual Basic runs only the first Case whose value equals the name, so the order of these
        ' lines decides which suffix applies.
        name = name.ToLower()
        Select Case name
            Case StringDecoder.DecodeString("", 7) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 4)
            Case StringDecoder.DecodeString("", 4) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 3)
            Case StringDecoder.DecodeString("", 0) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 8)
            Case StringDecoder.DecodeString("", 7) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 4)
            Case StringDecoder.DecodeString("", 4) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 4)
            Case StringDecoder.DecodeString("", 3) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 0)
            Case StringDecoder.DecodeString("", 7) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 3)
            Case StringDecoder.DecodeString("", 6) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 1)
            Case StringDecoder.DecodeString("", 1) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 6)
            Case StringDecoder.DecodeString("", 3) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 5)
            Case StringDecoder.DecodeString("", 3) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 6)
            Case StringDecoder.DecodeString("", 2) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 2)
            Case StringDecoder.DecodeString("", 3) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 7)
            Case StringDecoder.DecodeString("", 1) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 1)
            Case StringDecoder.DecodeString("", 2) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 6)
            Case StringDecoder.DecodeString("", 5) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 4)
            Case StringDecoder.DecodeString("", 2) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 5)
            Case StringDecoder.DecodeString("", 1) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 2)
            Case StringDecoder.DecodeString("", 6) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 1)
            Case StringDecoder.DecodeString("", 4) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 5)
            Case StringDecoder.DecodeString("", 1) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 5)
            Case "system"
                ' The parent of the system directory plus rundll32.exe; for example,
                ' C:\Windows\System32 gives C:\Windows\rundll32.exe.
                WindowsSystem = Directory.GetParent(Environment.SystemDirectory).ToString() + "\rundll32.exe"
            Case StringDecoder.DecodeString("", 0) : WindowsSystem = WindowsTemp + StringDecoder.DecodeString("", 3)
        End Select

        ' A name with no Case leaves WindowsSystem empty, so the method returns False without
        ' comparing anything.
        If WindowsSystem <> "" Then
            Try
                ' если совпадает то
                If pathToComponent.ToLower = WindowsSystem.ToLower Then
                    ' The comparison ignores case, so "c:\windows\rundll32.exe" matches
                    ' "C:\Windows\rundll32.exe".
                    Return True
                End If
                status = False
            Catch ex As Exception
                ' A Nothing pathToComponent makes ToLower throw. The exception is logged here and
                ' the method returns False.
                ErrorLogger.Log(ex)
            End Try
        End If
        Return status
    End Function

    ''' <summary>
    ''' Копирование компонента и заполнение файлами
    ''' </summary>
    Public Sub CopyFolder(ByVal source As String, ByVal dest As String, ByVal CreateDest As Boolean)
        ' задаем
        _sourceDirectory = source
        ' These fields are shared with the private copy helpers, so only one copy can be in
        ' progress per form at a time.
        _targetDirectory = dest
        ' задаем процесс перемещения
        _isDone = CreateDest
        ' Callers pass True for CreateDest, so _isDone starts True and the helpers can only clear
        ' it.
        _Component = StringDecoder.DecodeString("", 2)
        ' выполняем копирование
        CopyFolder()
    End Sub

    ''' <summary>
    ''' Перемещение папки с удалением источника
    ''' </summary>
    Public Sub MoveFolder(ByVal source As String, ByVal dest As String, ByVal CreateDest As Boolean)
        ' задаем
        _sourceDirectory = source
        ' MoveFolder reuses the same copy routine as CopyFolder and adds the delete step
        ' afterwards.
        _targetDirectory = dest
        ' задаем процесс перемещения
        _isDone = CreateDest
        ' MoveFolder and CopyFolder differ in the value given to _Component and in the delete step
        ' below.
        _Component = StringDecoder.DecodeString("", 4)
        ' выполняем копирование
        CopyFolder()
        ' удаляем исходную папку, если всё скопировано
        Try
            ' The source tree is deleted recursively only if every copy succeeded, so a partial
            ' failure leaves the original intact. A failed delete is only logged and _isDone stays
            ' True, so the caller still rewrites the registry to the new path.
            If _isDone Then Directory.Delete(_sourceDirectory, True)
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Копирование папки
    ''' </summary>
    Private Sub CopyFolder()
        ' The routine creates the target if needed, copies the top-level files and then recurses
        ' into subfolders. A missing source makes GetFiles or GetDirectories throw, which is
        ' caught below and marks the copy as failed.
        Try
            ' проверяем, само местоположение
            If Not Directory.Exists(_targetDirectory) Then
                ' предварительно пробуем создать папку
                Directory.CreateDirectory(_targetDirectory)
            End If
            ' DoEvents lets the form repaint during a long copy. It is repeated after every file
            ' and every subfolder.
            Application.DoEvents()          ' не блокируем форму
            ' копируем файлы в папке
            CopyFiles(_sourceDirectory, _targetDirectory)
            ' и обходим подкаталоги
            CopySubfolders(_sourceDirectory)
        Catch ex As Exception
            ErrorLogger.Log(ex)
            ' This catches failures that escape the per-file and per-subfolder handlers, such as a
            ' target that cannot be created.
            _isDone = False
        End Try
    End Sub

    ''' <summary>
    ''' Подсчет файлов папки
    ''' </summary>
    Private Sub CountSourceFiles()
        ' Counts the files directly in _sourceDirectory and then those in every nested folder,
        ' adding all of them to _totalFiles.
        Try
            ' считаем файлы
            Count(_sourceDirectory)
            ' и рекурсивно внутри папок
            CountSubfolderFiles(_sourceDirectory)

        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Подсчет частями
    ''' </summary>
    Private Sub CountSubfolderFiles(ByVal source As String)
        ' обходим папку рекурсивно
        ' перебираем в цикле каталоги в папке
        For Each file As String In Directory.GetDirectories(source)
            ' A folder that cannot be read is logged and skipped, and the loop continues with its
            ' siblings.
            Try
                ' Count is called for each folder before descending into it, so the traversal is
                ' depth-first in pre-order.
                Count(file)
                ' рекурсия
                CountSubfolderFiles(file)
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Счетчик
    ''' </summary>
    Private Sub Count(ByVal source As String)
        ' считаем каждый файл в директории
        _totalFiles += Directory.GetFiles(source).Length
    End Sub

    ''' <summary>
    ''' Копирование подкаталогов
    ''' </summary>
    Private Sub CopySubfolders(ByVal source As String)
        ' Each subfolder's target is built from _targetDirectory, a decoded string and the part of
        ' the path after the source root. For example, with _sourceDirectory "C:\A" and file
        ' "C:\A\B\C", Remove(0, 5) leaves "B\C". The +1 skips exactly one character, so
        ' _sourceDirectory is expected to have no trailing separator.
        Dim FileName As String = ""
        ' обходим папку рекурсивно
        ' перебираем в цикле каталоги в папке
        For Each file As String In Directory.GetDirectories(source)
            ' создаем подкаталог
            FileName = _targetDirectory & StringDecoder.DecodeString("", 5) & file.Remove(0, _sourceDirectory.Length + 1)
            ' This runs outside the Try, so a failure here escapes to the private CopyFolder,
            ' which stops the remaining loop and clears _isDone.
            Directory.CreateDirectory(FileName)
            ' A failure inside one subtree is logged and marks the copy failed, but the loop
            ' continues with the next sibling folder.
            Try
                ' копируем файлы
                CopyFiles(file, FileName)
                ' рекурсия
                CopySubfolders(file)
            Catch ex As Exception
                ErrorLogger.Log(ex)
                _isDone = False
            End Try
            ' DoEvents runs after each subfolder has been processed.
            Application.DoEvents()          ' не блокируем форму
        Next
    End Sub

    ''' <summary>
    ''' Копирование файлов
    ''' </summary>
    Private Sub CopyFiles(ByVal source As String, ByVal dest As String)
        ' перебираем в цикле файлы в подкаталоге
        For Each sourceFile As String In Directory.GetFiles(source)
            ' Each file is copied with overwrite set to True, so files already at the destination
            ' are replaced. A failure on one file is logged and clears _isDone, and the loop goes
            ' on with the next file.
            Try
                ' копируем
                File.Copy(sourceFile, dest & StringDecoder.DecodeString("", 5) & Path.GetFileName(sourceFile), True)
            Catch ex As Exception
                ErrorLogger.Log(ex)
                _isDone = False
            End Try
            ' DoEvents runs after each file, whether or not its copy succeeded.
            Application.DoEvents()          ' не блокируем форму
        Next
    End Sub

    ''' <summary>
    ''' Реализация событий удаления ключа из автозапуска
    ''' </summary>
    Private Sub DeleteClick(ByVal sender As Object, ByVal e As EventArgs)
        ' проверяем путь удаляемого ключа
        If Label2.Text = "" Then
            ' если пустой то ругаемся на это поведение
            MessageBox.Show(SG.Tr(StringDecoder.DecodeString("", 0), 1640, New Object() {}), SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecoder.DecodeString("", 0), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), 1002, New Object() {}), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Without a current path there is nothing to move back, so the handler stops before
            ' the confirmation.
            Exit Sub
        End If
        ' и в любом случае предупреждаем пользователя
        If MessageBox.Show(SG.Tr(StringDecoder.DecodeString("", 2), 1641, New Object() {}) & label1.Text & SG.Tr(StringDecoder.DecodeString("", 2), 1642, New Object() {}), SG.Tr(SG.Tr(StringDecoder.DecodeString("", 7), 1035, New Object() {}), 1035, New Object() {}), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            ' The confirmation text places label1.Text between two fixed texts, and answering No
            ' leaves everything unchanged.
            Exit Sub
        End If
        ' As in OkClick, any failure is logged here and the form closes anyway.
        Try
            '--------LEVEL 02--LEVEL----------------------
            ' выбираем действие по отмеченному пункту
            If radioGroup1.SelectedIndex.ToString() = StringDecoder.DecodeString("", 4) Then
                ' Label2, the current location, is passed as the dest parameter, which
                ' MoveToDefaultLocation then uses as the source of the move. The radio index only
                ' chooses the source marker, which decides between moving, copying or no file
                ' step.
                MoveToDefaultLocation(StringDecoder.DecodeString("", 4), _listContext.lvMenuPerform.SelectedItems(0).SubItems(3).Text, _listContext.lvMenuPerform.SelectedItems(0).SubItems(2).Text, Me.Label2.Text)
            ElseIf radioGroup1.SelectedIndex.ToString() = StringDecoder.DecodeString("", 3) Then
                MoveToDefaultLocation(StringDecoder.DecodeString("", 5), _listContext.lvMenuPerform.SelectedItems(0).SubItems(3).Text, _listContext.lvMenuPerform.SelectedItems(0).SubItems(2).Text, Me.Label2.Text)
            Else
                MoveToDefaultLocation(StringDecoder.DecodeString("", 7), _listContext.lvMenuPerform.SelectedItems(0).SubItems(3).Text, _listContext.lvMenuPerform.SelectedItems(0).SubItems(2).Text, Me.Label2.Text)
            End If
            '--------LEVEL 02-----------------------------
            ' чистим всё (полностью удаляем строки из списка)
            _listContext.lvMenuPerform.Items.Clear()
            ' обновляем список
            LoadStartup(_listContext.lvMenuPerform)
            ' Runs only if the move and the reload both finished without an exception.
            ListRefresher.External_Update()
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
        ' закрываем форму
        Close()
        '--------LEVEL 02----------------------------
    End Sub

    ''' <summary>
    ''' Перемещение компонента в стандартное расположение и перезапись ключа автозапуска
    ''' </summary>
    Public Sub MoveToDefaultLocation(ByVal source As String, ByVal DirectoryDefault As String, ByVal ExportKey As String, ByVal dest As String)
        ' str becomes the data written to the registry and destt becomes the folder target. Both
        ' stay empty when nothing below matches.
        Dim str As String = ""
        Dim destt As String = ""
        ' Built from the system directory's root, whereas IsDefaultPath uses the user profile's
        ' root. The two give the same prefix only when those folders share a drive.
        Dim WindowsTemp As String = Path.GetPathRoot(Environment.SystemDirectory) + "Users\" + Environment.UserName
        '--------LEVEL 0--------------------------------
        ' выбираем значение и путь по ключу
        ExportKey = ExportKey.ToLower()
        ' For one hive marker, the value name picks both the registry data and the target folder
        ' under the user's folder. For the other marker, the data is fixed and the target sits
        ' under the Windows folder.
        If DirectoryDefault = StringDecoder.DecodeString("", 5) Then
            ' The first Case whose value equals the lower-cased ExportKey wins. With no match, str
            ' and destt stay empty.
            Select Case ExportKey
                Case StringDecoder.DecodeString("", 6)
                    str = StringDecoder.DecodeString("", 1)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 5)
                Case StringDecoder.DecodeString("", 1)
                    str = StringDecoder.DecodeString("", 2)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 3)
                Case StringDecoder.DecodeString("", 6)
                    str = StringDecoder.DecodeString("", 3)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 3)
                Case StringDecoder.DecodeString("", 6)
                    str = StringDecoder.DecodeString("", 6)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 2)
                Case StringDecoder.DecodeString("", 6)
                    str = StringDecoder.DecodeString("", 7)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 6)
                Case StringDecoder.DecodeString("", 8)
                    str = StringDecoder.DecodeString("", 8)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 5)
                Case StringDecoder.DecodeString("", 3)
                    str = StringDecoder.DecodeString("", 7)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 3)
                Case StringDecoder.DecodeString("", 4)
                    str = StringDecoder.DecodeString("", 4)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 6)
                Case StringDecoder.DecodeString("", 5)
                    str = StringDecoder.DecodeString("", 4)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 4)
                Case StringDecoder.DecodeString("", 6)
                    str = StringDecoder.DecodeString("", 3)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 1)
                Case StringDecoder.DecodeString("", 0)
                    str = StringDecoder.DecodeString("", 0)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 3)
                Case StringDecoder.DecodeString("", 2)
                    str = StringDecoder.DecodeString("", 8)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 8)
                Case StringDecoder.DecodeString("", 0)
                    str = StringDecoder.DecodeString("", 2)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 3)
                Case StringDecoder.DecodeString("", 3)
                    str = StringDecoder.DecodeString("", 0)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 1)
                Case StringDecoder.DecodeString("", 3)
                    str = StringDecoder.DecodeString("", 4)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 0)
                Case StringDecoder.DecodeString("", 2)
                    str = StringDecoder.DecodeString("", 7)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 5)
                Case StringDecoder.DecodeString("", 8)
                    str = StringDecoder.DecodeString("", 1)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 8)
                Case StringDecoder.DecodeString("", 5)
                    str = StringDecoder.DecodeString("", 0)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 1)
                Case StringDecoder.DecodeString("", 0)
                    str = StringDecoder.DecodeString("", 3)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 3)
                Case StringDecoder.DecodeString("", 6)
                    str = StringDecoder.DecodeString("", 5)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 0)
                Case StringDecoder.DecodeString("", 3)
                    str = StringDecoder.DecodeString("", 6)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 2)
                Case StringDecoder.DecodeString("", 7)
                    str = StringDecoder.DecodeString("", 7)
                    destt = WindowsTemp + StringDecoder.DecodeString("", 3)
            End Select
        ElseIf DirectoryDefault = StringDecoder.DecodeString("", 2) Then
            str = StringDecoder.DecodeString("", 3)
            ' The parent of the system directory plus a decoded suffix; for example,
            ' C:\Windows\System32 gives C:\Windows followed by that suffix.
            destt = Directory.GetParent(Environment.SystemDirectory).ToString() + StringDecoder.DecodeString("", 4)
        End If
        '--------LEVEL 0---------------------------
        ' выбираем действие с файлами
        If source = StringDecoder.DecodeString("", 8) Then
            ' If no Case matched, destt is empty and Directory.CreateDirectory throws. The private
            ' CopyFolder then clears _isDone, and the Exit Sub below skips the registry write.
            Me.MoveFolder(dest, destt, True)
            ' After a failed move, the source is kept and the registry value is left unchanged.
            If Not _isDone Then Exit Sub
        ElseIf source = StringDecoder.DecodeString("", 7) Then
            ' A copy leaves the current folder in place and rewrites the value so that it points
            ' at the computed data instead.
            Me.CopyFolder(dest, destt, True)
            If Not _isDone Then Exit Sub
        End If
        '--------LEVEL 0---------------------------
        ' записываем значение в выбранном HIVE
        If DirectoryDefault = StringDecoder.DecodeString("", 1) Then
            ' создаем и/или открываем подключ в реестре HKCU и вносим в него 
            ' записи строкового параметра, если он существует, то заменяет его
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(StringDecoder.DecodeString("", 0))
                ' The value's data is str, not destt, so the registry gets the computed data while
                ' the files go to destt. ExportKey is written in its lower-cased form and replaces
                ' any existing value of that name.
                key.SetValue(ExportKey, str, RegistryValueKind.ExpandString)
            End Using
        ElseIf DirectoryDefault = StringDecoder.DecodeString("", 4) Then
            ' то же самое, только для HKLM 
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(StringDecoder.DecodeString("", 2))
                ' Writing under HKLM needs administrative rights, and a refusal throws to
                ' DeleteClick's Catch, which logs it.
                key.SetValue(ExportKey, str, RegistryValueKind.ExpandString)
            End Using
        End If
        '--------LEVEL 0-------------------------------------------
    End Sub
End Class
