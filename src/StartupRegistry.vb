''' <summary>
''' Manages startup items shown in a list view whose items carry the entry name in Tag.
''' LoadStartupItems sets each item's check box from IsStartupEnabled and adds an icon read through
''' HKEY_CLASSES_ROOT. SaveStartupStates writes every check box back through SetStartupEnabled.
''' States are DWORD values under current-user keys, where 0 counts as enabled.
''' </summary>
Module StartupRegistry

    ''' <summary>
    ''' Returns Nothing on any failure, such as a missing key or an unreadable location; the key is
    ''' closed in Finally on every path. The file name is the text before the first comma, and the
    ''' icon index comes from element 1 of parts converted to Short.
    ''' </summary>
    Private Function LoadIcon(ByVal name As String) As Bitmap
        Dim key As Microsoft.Win32.RegistryKey = Nothing
        Try
            key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 7) & name & StringDecoder.DecodeString("", 8))
            Dim iconPath As String = Environment.ExpandEnvironmentVariables(CStr(key.GetValue("", "")))
            Dim fileName As String = iconPath.Split(","c)(0)
            Dim parts As Object = CallByName(key.GetValue("", ""), StringDecoder.DecodeString("", 5), CallType.Get, StringDecoder.DecodeString("", 7))
            Return IconExtractor.GetIconBitmap(fileName, CShort(parts(1)), False)
        Catch ex As Exception
            Return Nothing
        Finally
            If key IsNot Nothing Then key.Close()
        End Try
    End Function

    Public Sub LoadStartupItems(ByVal targetList As ListView, ByVal icons As ImageList)
        Dim icon As Bitmap
        For Each item As ListViewItem In targetList.Items
            item.Checked = IsStartupEnabled(item.Tag.ToString)
            icon = LoadIcon(item.Tag.ToString)
            ' Items without an icon keep whatever ImageIndex they had.
            If icon IsNot Nothing Then
                icons.Images.Add(icon)
                item.ImageIndex = icons.Images.Count - 1
            End If
        Next
    End Sub

    Public Sub SaveStartupStates(ByVal targetList As ListView)
        For Each item As ListViewItem In targetList.Items
            ' One registry write per item, in list order.
            SetStartupEnabled(item.Tag.ToString, item.Checked)
        Next
    End Sub

    ''' <summary>
    ''' A missing value reads as -1 and so as disabled, as does any exception such as a missing key;
    ''' one name, compared case-insensitively, is looked up under a different key from all others.
    ''' </summary>
    Public Function IsStartupEnabled(ByVal name As String) As Boolean
        Try
            If name.ToLower = StringDecoder.DecodeString("", 5).ToLower Then
                If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 0)).GetValue(name, -1) = 0 Then
                    Return True
                End If
            ElseIf Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 6)).GetValue(name, -1) = 0 Then
                Return True
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Sub SetStartupEnabled(ByVal name As String, ByVal enabled As Boolean)
        Try
            ' Enabling writes 0. Disabling writes 1 for one name and deletes the value for all
            ' others; DeleteValue with False does not throw when the value is absent, and a
            ' missing value reads as disabled.
            If enabled Then
                Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 4), True)
                    key.SetValue(name, 0, Microsoft.Win32.RegistryValueKind.DWord)
                End Using
            ElseIf name.ToLower = StringDecoder.DecodeString("", 7).ToLower Then
                Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 0), True)
                    key.SetValue(name, 1, Microsoft.Win32.RegistryValueKind.DWord)
                End Using
            Else
                Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 7), True)
                    key.DeleteValue(name, False)
                End Using
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

End Module
