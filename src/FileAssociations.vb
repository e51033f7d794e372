Imports Microsoft.Win32

''' <summary>
''' Names and icons of the system overview's entries, kept in HKEY_CLASSES_ROOT: an entry's key holds its name
''' as default value and its icon ("file,index") in its DefaultIcon subkey, in the value named by the entry's
''' state (the default value when it has none); an entry with a signature key keeps its icon there instead.
''' </summary>
Public NotInheritable Class FileAssociations

    ''' <summary>The name the entry's key gives it ("" when none).</summary>
    Public Shared Function ReadName(ByVal path As String) As String
        Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(path)
            If key Is Nothing Then Return ""
            Return CStr(key.GetValue("", ""))
        End Using
    End Function

    ''' <summary>File and index of the icon kept in the signature key, or Nothing.</summary>
    Public Shared Function ReadSignatureIcon(ByVal signature As String) As String()
        Return ReadIcon(signature, "")
    End Function

    ''' <summary>File and index of the icon of the entry in that state, or Nothing.</summary>
    Public Shared Function ReadStateIcon(ByVal state As String, ByVal path As String) As String()
        Return ReadIcon(IconKey(path), state)
    End Function

    ''' <summary>Gives the entry the chosen icon.</summary>
    Public Shared Sub SetIcon(ByVal name As String, ByVal path As String, ByVal signature As String, ByVal state As String, ByVal iconFile As String, ByVal iconIndex As String)
        Using key As RegistryKey = Registry.ClassesRoot.CreateSubKey(If(signature <> "", signature, IconKey(path)))
            key.SetValue(If(signature <> "", "", state), iconFile & "," & iconIndex, RegistryValueKind.ExpandString)
        End Using
    End Sub

    ''' <summary>Takes the chosen icon away, so the entry shows its own again.</summary>
    Public Shared Sub ResetIcon(ByVal path As String, ByVal signature As String, ByVal state As String)
        Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(If(signature <> "", signature, IconKey(path)), True)
            If key IsNot Nothing Then key.DeleteValue(If(signature <> "", "", state), False)
        End Using
    End Sub

    ''' <summary>Gives the entry a new name.</summary>
    Public Shared Sub SetName(ByVal path As String, ByVal name As String)
        Using key As RegistryKey = Registry.ClassesRoot.CreateSubKey(path)
            key.SetValue("", name)
        End Using
    End Sub

    ''' <summary>Takes the given name away, so the entry shows its own again.</summary>
    Public Shared Sub ResetName(ByVal path As String)
        Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(path, True)
            If key IsNot Nothing Then key.DeleteValue("", False)
        End Using
    End Sub

    Private Shared Function IconKey(ByVal path As String) As String
        Return If(path = "", "", path & "\") & "DefaultIcon"
    End Function

    Private Shared Function ReadIcon(ByVal keyName As String, ByVal valueName As String) As String()
        Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(keyName)
            If key Is Nothing Then Return Nothing
            Dim location As String = CStr(key.GetValue(valueName, ""))
            If location = "" Then Return Nothing
            Return IconExtractor.SplitIconLocation(location)
        End Using
    End Function

End Class
