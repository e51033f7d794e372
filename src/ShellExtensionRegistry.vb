''' <summary>
''' Reads and writes icon values for file-type associations under HKEY_CLASSES_ROOT.
''' LoadShellExtensions walks the root subkeys with a given prefix, follows each key's default value
''' to a ProgID, reads that ProgID's icon location and stored backup, and adds one five-column row
''' with its icon for each entry whose icon can be loaded. SaveIconBackup, SetIcon and
''' DeleteIconBackup are called by the panel to store, overwrite and remove values under the ProgID
''' key. ReadDisplayName gives each row its description, preferring a string resource from a DLL and
''' falling back to the key's default value.
''' </summary>
Friend NotInheritable Class ShellExtensionRegistry

    ''' <summary>
    ''' Any failure, including a subkey that does not exist, is logged and returned as False so the
    ''' caller can stop before changing the icon; the value is stored as ExpandString so environment
    ''' variables stay unexpanded in the registry.
    ''' </summary>
    Public Shared Function SaveIconBackup(ByVal ProgId As String, ByVal IconPath As String) As Boolean
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ProgId & StringDecoder.DecodeString("", 1), True)
                key.SetValue(StringDecoder.DecodeString("", 7), IconPath, Microsoft.Win32.RegistryValueKind.ExpandString)
            End Using
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Unlike the other writers, exceptions are not caught here; they reach the Catch blocks of the
    ''' panel's click handlers.
    ''' </summary>
    Public Shared Sub SetIcon(ByVal regExtKey As String, ByVal desc As String)
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(regExtKey + StringDecoder.DecodeString("", 5), True)
            key.SetValue("", desc, Microsoft.Win32.RegistryValueKind.ExpandString)
        End Using
    End Sub

    ''' <summary>
    ''' Failures are logged and swallowed, so the panel still clears its backup column even if the
    ''' registry value remains.
    ''' </summary>
    Public Shared Sub DeleteIconBackup(ByVal regExtKey As String)
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(regExtKey + StringDecoder.DecodeString("", 4), True)
                key.DeleteValue(StringDecoder.DecodeString("", 5))
            End Using
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    Public Shared Sub LoadShellExtensions(ByVal targetList As ListView, ByVal icons As ImageList)
        Dim columns(4) As String

        ' Lets pending UI messages be handled before the long, uninterrupted scan of the root
        ' keys.
        Application.DoEvents()

        For Each AssKey As String In Microsoft.Win32.Registry.ClassesRoot.GetSubKeyNames
            If AssKey.StartsWith(StringDecoder.DecodeString("", 1)) Then

                Dim openWithReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(AssKey)
                If openWithReg IsNot Nothing Then
                    ' The default value names the ProgID; an empty value means the entry has no
                    ' handler and is skipped.
                    Dim ProgIdKey As String = openWithReg.GetValue("", "").ToString
                    openWithReg.Close()
                    If ProgIdKey <> "" Then
                        Try
                            Dim HandlersReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ProgIdKey & StringDecoder.DecodeString("", 2))

                            If Not HandlersReg Is Nothing Then
                                ' Both values are expanded before they go into the row, so columns
                                ' 2 and 4 hold expanded paths.
                                Dim iconLocation As String = Environment.ExpandEnvironmentVariables(HandlersReg.GetValue("", "").ToString)
                                Dim iconBackup As String = Environment.ExpandEnvironmentVariables(HandlersReg.GetValue(StringDecoder.DecodeString("", 5), "").ToString)
                                HandlersReg.Close()

                                ' Entries with no icon location, or whose icon cannot be
                                ' extracted, get no row.
                                If iconLocation <> "" Then
                                    Dim customAssoc As System.Drawing.Icon = (IconExtractor.GetIconFromDll(IconExtractor.SplitIconLocation(iconLocation)(0), IconExtractor.SplitIconLocation(iconLocation)(1)))

                                    If customAssoc Is Nothing = False Then

                                        columns(0) = AssKey
                                        columns(1) = ShellExtensionRegistry.ReadDisplayName(ProgIdKey)
                                        columns(2) = iconLocation
                                        columns(3) = ProgIdKey
                                        columns(4) = iconBackup
                                        Dim lvitem As New ListViewItem(columns)
                                        icons.Images.Add(customAssoc)
                                        lvitem.ImageIndex = icons.Images.Count - 1
                                        ' Rows whose backup exists and differs from the current
                                        ' location, ignoring case, are shown in red, as the panel
                                        ' does after a change.
                                        If columns(4) <> "" Then
                                            If Environment.ExpandEnvironmentVariables(columns(2)).ToLower <> Environment.ExpandEnvironmentVariables(columns(4)).ToLower Then
                                                lvitem.ForeColor = Color.Red
                                            End If
                                        End If
                                        targetList.Items.Add(lvitem)
                                    End If
                                End If
                            End If
                        Catch
                            'если не получилось прочитать нужные ключи реесра то просто пропускаем такую ассоциацию
                        End Try
                    End If
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Returns the string resource named by a reference such as "shell32.dll,-120", which splits
    ''' into the file "shell32.dll" and id -120, made positive to 120. Without a comma part the
    ''' whole value is the file and the id is 0; an empty resource or empty value falls back to the
    ''' default value.
    ''' </summary>
    Public Shared Function ReadDisplayName(ByVal ProgIdKey As String) As String
        Dim openWithReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ProgIdKey)
        Dim rowDesc As String = openWithReg.GetValue(StringDecoder.DecodeString("", 1), "").ToString
        Dim defaultDesc As String = openWithReg.GetValue("", "").ToString
        openWithReg.Close()
        If rowDesc <> "" Then
            Dim dllPath As String
            Dim stringId As Integer
            Dim descDll As String = ""
            'от сюда отрезаем кавычки
            If rowDesc.StartsWith(StringDecoder.DecodeString("", 7)) Then rowDesc = rowDesc.Remove(0, 1)

            If InStr(rowDesc, StringDecoder.DecodeString("", 1)) > 0 Then
                dllPath = (rowDesc.Split(","c)(0))

                ' A non-numeric part after the comma throws; LoadShellExtensions calls this inside
                ' its Try, so that entry is skipped.
                stringId = rowDesc.Split(","c)(1)
                If stringId < 0 Then
                    stringId = -stringId
                End If
            Else
                dllPath = rowDesc
                stringId = 0
            End If

            If dllPath <> "" Then
                descDll = NativeResources.LoadResourceString(dllPath, stringId)
                If descDll <> "" Then Return descDll
            End If
        End If
        Return defaultDesc

    End Function

End Class
