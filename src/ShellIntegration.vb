' Reads and writes shell-related keys under HKEY_CLASSES_ROOT and the current-user hive, and fills
' DevExpress TreeList controls with the entries it finds there and in the user's SendTo folder.
' Each Load method appends one top-level caption node, then one child per entry, with four
' columns: display name, target path, a group tag and a registry action path. Icons for SendTo
' files and shell command entries go into a caller-supplied ImageList, and each node points at the
' index of its icon. Every registry path comes from StringDecoder.DecodeString. Most accesses sit
' inside a Try that swallows errors, so a failure shows only as False, an empty string or a
' missing node.
Imports System.IO
Imports Microsoft.Win32
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' Has no members of its own. All behaviour lives in the nested RegistryShellMenu class.
''' </summary>
Friend NotInheritable Class ShellIntegration
    ''' <summary>
    ''' Has no fields. All state it reads or changes lives in the registry, the file system or the
    ''' TreeList and ImageList passed in, so instances can be created freely and share nothing.
    ''' </summary>
    Public Class RegistryShellMenu

        ''' <summary>
        ''' Chooses one of two keys by comparing mode with a decoded string, then writes that key's
        ''' default value. CreateSubKey opens the key if it exists and creates it otherwise, so
        ''' success does not depend on earlier setup. Any exception gives False.
        ''' </summary>
        Public Function SetDefaultCommand(ByVal mode As String) As Boolean

            Try
                If mode = StringDecoder.DecodeString("", 7) Then
                    ' In the .NET Registry API an empty value name addresses the key's default
                    ' (unnamed) value. Every SetValue("", ...) in this class relies on this.
                    Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue("", StringDecoder.DecodeString("", 4))
                Else
                    Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 3))
                End If
            Catch
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Ensures one key exists by opening or creating it. Returns False only when CreateSubKey
        ''' throws, for example when the process lacks write access to HKEY_CLASSES_ROOT.
        ''' </summary>
        Public Function TryCreateRootKey() As Boolean

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6))
                Return True
            Catch : End Try
            Return False

        End Function

        ''' <summary>
        ''' Writes two keys built from classKey, decoded separators and verb. The first gets command
        ''' as its default value, and the second, with a further suffix, gets target. If the first
        ''' write throws, the second is never tried. If the second throws, the first stays written
        ''' and the method still returns False, because nothing is rolled back.
        ''' </summary>
        Public Function RegisterVerb(ByVal classKey As String, ByVal command As String, ByVal verb As String, ByVal target As String) As Boolean

            Try
                Registry.ClassesRoot.CreateSubKey(classKey & StringDecoder.DecodeString("", 4) & verb).SetValue("", command)

                ' Lets the UI handle pending messages between the two writes. UI event handlers
                ' can therefore run while the verb is only half registered.
                System.Windows.Forms.Application.DoEvents()

                Registry.ClassesRoot.CreateSubKey(classKey & StringDecoder.DecodeString("", 8) & verb & StringDecoder.DecodeString("", 3)).SetValue("", target)

                Return True
            Catch : End Try
            Return False

        End Function

        ''' <summary>
        ''' OpenSubKey returns Nothing for a missing key. So a missing key and an exception such as
        ''' a security error both give False, and only an openable key gives True.
        ''' </summary>
        Public Function IsRootKeyPresent() As Boolean

            Try
                If Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 2)) Is Nothing Then Return False
            Catch
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Lists the subkeys of one decoded key and reopens each under a different decoded prefix,
        ''' comparing its default value with value. It returns True at the first match.
        ''' </summary>
        Public Function ContainsValueInSubKeys(ByVal value As String) As Boolean

            Try
                ' The whole loop shares one Try. If OpenSubKey returns Nothing for any subkey,
                ' .GetValue throws and the method returns False at once, even when a later subkey
                ' would have matched.
                For Each sNameKey As String In Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 5)).GetSubKeyNames
                    If Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 8) & sNameKey).GetValue("", "") = value Then Return True
                Next
            Catch
                Return False
            End Try

            Return False

        End Function

        ''' <summary>
        ''' File.Delete does not throw when the file is missing. Other errors, such as a locked file
        ''' or denied access, are swallowed, so the caller never learns whether the file is gone.
        ''' </summary>
        Public Sub DeleteFileQuietly(ByVal filePath As String)

            Try
                System.IO.File.Delete(filePath)
            Catch : End Try
            ' Runs after the Try, so the UI is pumped whether or not the delete worked.
            Application.DoEvents()

        End Sub

        ''' <summary>
        ''' DeleteSubKeyTree throws when subKey does not exist or key was opened read-only. Both
        ''' cases are swallowed, so a missing subkey is a silent no-op.
        ''' </summary>
        Public Sub DeleteChildKeyTree(ByVal key As RegistryKey, ByVal subKey As String)

            Try
                key.DeleteSubKeyTree(subKey)
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Wraps name between two decoded strings and returns that key's default value. It returns
        ''' String.Empty when the key is missing and "" when an exception occurs, so callers cannot
        ''' tell the two apart.
        ''' </summary>
        Private Function HandlerPath(ByVal name As String) As String
            Try
                Dim stringu As Microsoft.Win32.RegistryKey

                ' When name is Nothing, string concatenation treats it as empty. A Nothing
                ' argument, as passed from LoadClassTreeNodes for a key with no default value,
                ' still forms a path and does not throw.
                stringu = Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 3) & name & StringDecoder.DecodeString("", 6))

                If Not stringu Is Nothing Then
                    Return stringu.GetValue("", "")
                Else
                    Return String.Empty
                End If
            Catch : End Try
            Return ""
        End Function

        ''' <summary>
        ''' Has no Nothing check. A missing key makes OpenSubKey return Nothing, .GetValue then
        ''' throws, and the catch turns that into "". A missing key and a key with an empty default
        ''' value therefore look the same.
        ''' </summary>
        Private Function HandlerName(ByVal name As String) As String
            Try
                Return Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 1) & name).GetValue("", "")
            Catch : End Try
            Return ""
        End Function

        ''' <summary>
        ''' Builds one caption node for classKey and fills it in two passes over two decoded child
        ''' keys. The first pass names each entry from its subkey's default value. The second
        ''' resolves names and paths through HandlerPath and HandlerName. Both passes filter through
        ''' IsExcluded, and each entry has its own Try, so one unreadable subkey drops only that
        ''' entry. The outer Try blocks cover a child key that cannot be listed.
        ''' </summary>
        Public Sub LoadClassTreeNodes(ByVal tree As TreeList, ByVal group As String, ByVal classKey As String, ByVal caption As String, ByVal excluded() As String, ByVal imageIndex As Byte)

            Dim name As String
            Dim path As String
            Dim action As String
            Dim nodoShellNew As TreeListNode

            Dim newSubKey As Microsoft.Win32.RegistryKey
            Dim newSubKey1 As Microsoft.Win32.RegistryKey
            Dim newSubKey2 As Microsoft.Win32.RegistryKey
            Dim newSubKey3 As Microsoft.Win32.RegistryKey

            ' Parent id -1 makes a top-level node. It is added before any registry read, so the
            ' caption appears even when both passes find nothing. The three imageIndex arguments
            ' set the normal, selected and state images.
            nodoShellNew = tree.AppendNode(New Object() {caption, "", "", ""}, -1, imageIndex, imageIndex, imageIndex)

            Try
                newSubKey = Registry.ClassesRoot.OpenSubKey(classKey & StringDecoder.DecodeString("", 8))
                If Not newSubKey Is Nothing Then

                    For Each valuekey As String In newSubKey.GetSubKeyNames()

                        Try

                            name = Registry.ClassesRoot.OpenSubKey(classKey & StringDecoder.DecodeString("", 0) & valuekey).GetValue("", "")
                            ' An entry with an empty or missing default value falls back to its
                            ' subkey name as the display text.
                            If name = "" Then name = valuekey
                            ' Resets path on every entry, so an entry whose command key is missing
                            ' or excluded shows an empty path instead of the previous entry's
                            ' path.
                            path = ""
                            ' The action column holds the registry path for this entry, so later
                            ' code can find the key again from the tree node.
                            action = classKey & StringDecoder.DecodeString("", 6) & valuekey

                            newSubKey1 = Registry.ClassesRoot.OpenSubKey(classKey & StringDecoder.DecodeString("", 2) & valuekey & StringDecoder.DecodeString("", 5))
                            If Not newSubKey1 Is Nothing Then
                                ' When the command key has no default value, GetValue returns
                                ' Nothing and IsExcluded returns False. Path is then read again
                                ' with a "" fallback and ends up "", so the entry is kept with an
                                ' empty path.
                                If IsExcluded(excluded, newSubKey1.GetValue("")) = False Then
                                    path = newSubKey1.GetValue("", "")
                                End If
                            End If

                            ' Appends through the node's TreeList, with the caption node's Id as
                            ' parent, so every entry sits one level below the caption.
                            nodoShellNew.TreeList.AppendNode(New Object() {name, path, group, action}, nodoShellNew.Id, imageIndex, imageIndex, imageIndex)

                        Catch : End Try

                    Next

                End If
            Catch : End Try

            Try
                newSubKey2 = Registry.ClassesRoot.OpenSubKey(classKey & StringDecoder.DecodeString("", 3))
                If Not newSubKey2 Is Nothing Then
                    For Each value As String In newSubKey2.GetSubKeyNames
                        Try
                            ' The subkey name is checked against the exclusion list first, and its
                            ' default value on the next check. An entry must pass both to be
                            ' shown.
                            If IsExcluded(excluded, value) = False Then

                                ' If this key cannot be opened, newSubKey3 is Nothing and the
                                ' GetValue on the next line throws. The per-entry catch then skips
                                ' the entry.
                                newSubKey3 = Registry.ClassesRoot.OpenSubKey(classKey & StringDecoder.DecodeString("", 7) & value)

                                If Not IsExcluded(excluded, newSubKey3.GetValue("")) Then

                                    action = classKey & StringDecoder.DecodeString("", 4) & value

                                    ' A subkey name that both starts and ends with particular
                                    ' decoded markers is treated as an identifier resolved through
                                    ' HandlerPath and HandlerName. Any other name is shown as it
                                    ' is, and its path is resolved from its default value.
                                    If value.StartsWith(StringDecoder.DecodeString("", 0)) AndAlso value.EndsWith(StringDecoder.DecodeString("", 8)) Then

                                        path = HandlerPath(value)
                                        name = HandlerName(value)
                                        ' HandlerName returns "" both for a missing key and for an
                                        ' error, so the raw subkey name is shown in either case.
                                        If name = "" Then name = value

                                    Else

                                        name = value
                                        path = HandlerPath(newSubKey3.GetValue(""))

                                    End If

                                    nodoShellNew.TreeList.AppendNode(New Object() {name, path, group, action}, nodoShellNew.Id, imageIndex, imageIndex, imageIndex)

                                End If

                            End If
                        Catch : End Try
                    Next
                End If
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Adds a caption node, then one child per file in the user's SendTo folder. Each child
        ''' gets the file name without extension and the full path, and leaves group and action
        ''' empty. Each shown file's small icon is added to images, and the node refers to it by
        ''' index.
        ''' </summary>
        Public Sub LoadSendToFiles(ByVal tree As TreeList, ByVal caption As String, ByVal imageIndex As Byte, ByVal images As ImageList)

            Dim nodoShellNew As TreeListNode = tree.AppendNode(New Object() {caption, "", "", ""}, -1, imageIndex, imageIndex, imageIndex)

            Try
                ' If the SendTo folder cannot be listed, the outer Try leaves only the caption
                ' node.
                For Each item As String In Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.SendTo))
                    Try

                        Dim Fileinfo As New IO.FileInfo(item)
                        ' Attributes.ToString gives comma-separated flag names. CompareMethod.Text
                        ' makes InStr case-insensitive, and InStr returns 0 when the decoded
                        ' substring is absent, so only files without that attribute name are
                        ' shown.
                        If InStr(Fileinfo.Attributes.ToString, StringDecoder.DecodeString("", 0), CompareMethod.Text) = 0 Then

                            images.Images.Add(IconExtractor.GetIcon(item, IconExtractor.IconSize.Small, ""))
                            images.ImageSize = New Size(16, 16)
                            ' Count - 1 taken right after Add is the index of the icon just added.
                            ' This holds only while nothing else adds to images during the loop.
                            nodoShellNew.TreeList.AppendNode(New Object() {System.IO.Path.GetFileNameWithoutExtension(item), item, "", ""}, nodoShellNew.Id, images.Images.Count - 1, images.Images.Count - 1, images.Images.Count - 1)

                        End If

                    Catch : End Try

                    ' Sits outside the per-file Try, so the UI is pumped after every file,
                    ' including files that failed.
                    Application.DoEvents()

                Next
            Catch : End Try
        End Sub

        ''' <summary>
        ''' Reads the icon location from classKey plus a decoded suffix and splits it with
        ''' IconExtractor.SplitIconLocation into a file part and an index part. It returns the
        ''' loaded icon, or Nothing when the location is empty or no icon loads. Nothing here
        ''' catches errors, so they reach the caller.
        ''' </summary>
        Private Function _DefaultIcon(ByVal classKey As String) As System.Drawing.Icon
            Dim stringu As String
            ' VB Using accepts Nothing and then skips Dispose. For a missing key the error comes
            ' from the GetValue call, which throws on Nothing, and LoadShellCommandNodes catches
            ' it for that class.
            Using iconKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(classKey & StringDecoder.DecodeString("", 1))
                stringu = iconKey.GetValue("", "")
            End Using
            ' Parses as (stringu = "") = False, meaning the location is not empty.
            If stringu = "" = False Then
                ' If the second element of the split is not numeric, CInt throws and the exception
                ' reaches the caller.
                Dim icon As System.Drawing.Icon = IconExtractor.GetIcon(IconExtractor.SplitIconLocation(stringu)(0), CInt(IconExtractor.SplitIconLocation(stringu)(1)))
                If Not icon Is Nothing Then
                    Return icon
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Produces display text in three steps: a resource string from a named value, then the
        ''' key's default value, then classKey itself. A missing classKey makes key Nothing, and the
        ''' resulting exception reaches the caller.
        ''' </summary>
        Private Function DisplayName(ByVal classKey As String) As String
            Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(classKey)
                Dim p As String = key.GetValue(StringDecoder.DecodeString("", 2), "")
                If p = "" = False Then
                    ' Drops the first character of the stored value before splitting it into a
                    ' file part and an index part.
                    p = p.Remove(0, 1)
                    ' Math.Abs accepts a negative index in the stored text. For example, an index
                    ' part of "-1000" loads resource string 1000 from the file part. If the lookup
                    ' returns "", the next step falls back to the default value.
                    p = NativeResources.LoadResourceString(IconExtractor.SplitIconLocation(p)(0), Math.Abs(CInt(IconExtractor.SplitIconLocation(p)(1))))
                    If p = "" = False Then Return p
                End If
                p = key.GetValue("", "")
                If p = "" Then Return classKey
                Return p
            End Using
        End Function

        ''' <summary>
        ''' Lists the subkeys of one decoded key under HKEY_CURRENT_USER. Each becomes a child named
        ''' after the subkey, with the default value of the matching subkey under another decoded
        ''' prefix as its path, and a decoded prefix plus the subkey name as its action.
        ''' </summary>
        Public Sub LoadCurrentUserNodes(ByVal tree As TreeList, ByVal group As String, ByVal caption As String, ByVal imageIndex As Byte)

            Dim nodeUser As TreeListNode = tree.AppendNode(New Object() {caption, "", "", ""}, -1, imageIndex, imageIndex, imageIndex)

            Try
                ' A missing parent key makes OpenSubKey return Nothing and GetSubKeyNames throw.
                ' The outer Try then leaves only the caption node.
                For Each sNameKey As String In Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 4)).GetSubKeyNames()
                    Try
                        nodeUser.TreeList.AppendNode(New Object() {sNameKey, Registry.CurrentUser.OpenSubKey(StringDecoder.DecodeString("", 6) & sNameKey).GetValue("", ""), group, StringDecoder.DecodeString("", 1) & sNameKey}, nodeUser.Id, imageIndex, imageIndex, imageIndex)
                    Catch : End Try
                Next
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Scans every subkey of HKEY_CLASSES_ROOT, which can be thousands of keys with no
        ''' DoEvents, for classes that have a particular decoded child key. For each value name in
        ''' that child, up to four rules decide whether to add a node and which path to show. A node
        ''' is added only when an icon can be loaded for the class named by the class key's default
        ''' value.
        ''' </summary>
        Public Sub LoadShellCommandNodes(ByVal tree As TreeList, ByVal group As String, ByVal caption As String, ByVal imageIndex As Byte, ByVal images As ImageList)

            Dim nodeShell As TreeListNode
            Dim usa As Boolean
            Dim pathapp As String
            Dim newSubKey As Microsoft.Win32.RegistryKey
            Dim action As String
            Dim newSubKey1 As Microsoft.Win32.RegistryKey
            Dim icon As Icon

            nodeShell = tree.AppendNode(New Object() {caption, "", "", ""}, -1, imageIndex, imageIndex, imageIndex)
            usa = False
            pathapp = ""

            For Each sNameKey As String In Registry.ClassesRoot.GetSubKeyNames

                ' Each class key has its own Try. An exception from _DefaultIcon, DisplayName or a
                ' missing key skips the rest of that class's value names, and the scan goes on
                ' with the next class.
                Try
                    newSubKey = Registry.ClassesRoot.OpenSubKey(sNameKey & StringDecoder.DecodeString("", 7))
                    If Not newSubKey Is Nothing Then

                        For Each sValname As String In newSubKey.GetValueNames

                            Using classReg As RegistryKey = Registry.ClassesRoot.OpenSubKey(sNameKey)
                                ' The class key's default value is read again for each value name.
                                ' It names the key whose icon and display text are used, and it
                                ' feeds the key path in the second rule.
                                action = classReg.GetValue("", "")
                            End Using

                            ' The value name is lowercased before it is compared. Each rule sets
                            ' pathapp whenever it sets usa, so pathapp carried over from an
                            ' earlier value is never used.
                            If sValname.ToLower = StringDecoder.DecodeString("", 2) AndAlso newSubKey.GetValue(StringDecoder.DecodeString("", 2)) <> "" Then

                                pathapp = newSubKey.GetValue(StringDecoder.DecodeString("", 1))
                                usa = True

                            ElseIf sValname.ToLower = StringDecoder.DecodeString("", 1) AndAlso newSubKey.GetValue(StringDecoder.DecodeString("", 4)) = "" Then

                                ' The second rule takes the path from the default value of a key
                                ' built from action, not from the scanned key. An empty or missing
                                ' default value adds no node.
                                newSubKey1 = Registry.ClassesRoot.OpenSubKey(action & StringDecoder.DecodeString("", 1))
                                If Not newSubKey1 Is Nothing Then
                                    If newSubKey1.GetValue("", "") <> "" Then
                                        pathapp = newSubKey1.GetValue("", "")
                                        usa = True
                                    End If
                                    newSubKey1.Close()
                                End If

                            ElseIf sValname.ToLower = StringDecoder.DecodeString("", 5) AndAlso newSubKey.GetValue(StringDecoder.DecodeString("", 7)) <> "" Then

                                pathapp = newSubKey.GetValue(StringDecoder.DecodeString("", 7))
                                usa = True

                            ElseIf sValname.ToLower = StringDecoder.DecodeString("", 8) AndAlso action.ToLower = StringDecoder.DecodeString("", 5) Then

                                ' The fourth rule adds a node with an empty path when both the
                                ' value name and the class's default value match decoded strings.
                                pathapp = ""
                                usa = True

                            End If

                            ' One class can match on several value names, so it can produce
                            ' several nodes.
                            If usa Then
                                icon = _DefaultIcon(action)
                                If Not icon Is Nothing Then
                                    images.Images.Add(icon)
                                    ' The action column stores the scanned class key plus a
                                    ' decoded suffix, not the action variable. The display text
                                    ' comes from DisplayName for the key named in action.
                                    nodeShell.TreeList.AppendNode(New Object() {DisplayName(action), pathapp, group, sNameKey & StringDecoder.DecodeString("", 5)}, nodeShell.Id, images.Images.Count - 1, images.Images.Count - 1, images.Images.Count - 1)
                                End If
                            End If

                            ' Clears the flag so the next value name must earn its own node.
                            usa = False
                        Next
                        newSubKey.Close()

                    End If
                Catch : End Try

            Next sNameKey
        End Sub

        ''' <summary>
        ''' Writes a fixed set of keys and values inside one Try. The first failure stops all later
        ''' writes and leaves earlier ones in place, with no rollback. CreateSubKey opens a key that
        ''' already exists, so running this again overwrites the same values instead of failing.
        ''' </summary>
        Public Sub InstallPrimaryKeys()
            Try
                ' The With block keeps one open key so several named values can be set on it.
                With Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1))
                    .SetValue("", StringDecoder.DecodeString("", 7))
                    .SetValue(StringDecoder.DecodeString("", 8), "")
                    ' Stores the four bytes as a REG_BINARY value, exactly as given.
                    .SetValue(StringDecoder.DecodeString("", 0), New Byte() {210, 1, 0, 0}, RegistryValueKind.Binary)
                    .SetValue(StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 1))
                    .SetValue(StringDecoder.DecodeString("", 8), StringDecoder.DecodeString("", 4))
                    .SetValue(StringDecoder.DecodeString("", 6), StringDecoder.DecodeString("", 0))
                    .SetValue(StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 0))
                    .SetValue(StringDecoder.DecodeString("", 2), StringDecoder.DecodeString("", 4))
                End With
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue(StringDecoder.DecodeString("", 2), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 6), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue("", StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue("", StringDecoder.DecodeString("", 0))
                ' ExpandString stores the text as REG_EXPAND_SZ, so any environment references in
                ' it are kept unexpanded and expanded by the reader.
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 0), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue("", StringDecoder.DecodeString("", 8))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue("", StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 4), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 7), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 1))
                ' An Integer passed without a kind is stored as REG_DWORD by RegistryKey.SetValue.
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 0), 128)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 2), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue("", StringDecoder.DecodeString("", 5))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue(StringDecoder.DecodeString("", 2), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue("", StringDecoder.DecodeString("", 8))
                ' Calls CreateSubKey with no SetValue only to make sure the key exists. Its values
                ' stay as they were.
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue("", StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue("", StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue("", StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue("", StringDecoder.DecodeString("", 3))
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Works like InstallPrimaryKeys: one Try around all writes, so a failure stops the rest,
        ''' and earlier writes remain. Repeat runs overwrite instead of duplicating.
        ''' </summary>
        Public Sub InstallSecondaryKeys()

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue("", StringDecoder.DecodeString("", 2))
                ' Stores the four bytes as REG_BINARY, unchanged.
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 4), New Byte() {210, 1, 0, 0}, RegistryValueKind.Binary)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 6), StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue(StringDecoder.DecodeString("", 2), StringDecoder.DecodeString("", 8))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue("", StringDecoder.DecodeString("", 2), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue("", StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue("", StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue(StringDecoder.DecodeString("", 1), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue(StringDecoder.DecodeString("", 4), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue("", StringDecoder.DecodeString("", 5))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue(StringDecoder.DecodeString("", 8), 128)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue("", StringDecoder.DecodeString("", 1), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue("", StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 3), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue("", StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue("", StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue("", StringDecoder.DecodeString("", 3))
                ' The Integer 32 is stored as REG_DWORD by inference.
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue(StringDecoder.DecodeString("", 3), 32)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue("", StringDecoder.DecodeString("", 8))
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Works like the other install methods, with one Try and no rollback. Several values here
        ''' give RegistryValueKind.DWord explicitly instead of relying on inference.
        ''' </summary>
        Public Sub InstallExtendedKeys()

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue(StringDecoder.DecodeString("", 6), New Byte() {210, 3, 0, 0}, RegistryValueKind.Binary)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 2), StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 8), RegistryValueKind.DWord)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue("", StringDecoder.DecodeString("", 3), RegistryValueKind.ExpandString)
                ' An explicit DWord kind with an Integer stores 34 as a 32-bit value.
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 5), 34, RegistryValueKind.DWord)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 7), 33, RegistryValueKind.DWord)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue("", StringDecoder.DecodeString("", 8), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 0), StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 3), 16, RegistryValueKind.DWord)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 1), 18, RegistryValueKind.DWord)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue(StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 4), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue(StringDecoder.DecodeString("", 0), StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue("", StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue("", StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 1))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 8), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 6), StringDecoder.DecodeString("", 2), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue(StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 5))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue(StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 3), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 7), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 0), "")
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Writes one default value, then starts a process from a decoded file name and decoded
        ''' arguments. Both are in one Try, so the process starts only if the write worked, and a
        ''' failure to start is swallowed.
        ''' </summary>
        Public Sub RegisterAndLaunch()

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 8))
                Process.Start(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 4))
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Splits its writes into six separate Try groups. A failure stops only the rest of its own
        ''' group, and every later group is still attempted, so a partial run can leave any mix of
        ''' groups written.
        ''' </summary>
        Public Sub InstallOptionalKeys()

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue(StringDecoder.DecodeString("", 5), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue(StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 0), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 4), StringDecoder.DecodeString("", 8))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue(StringDecoder.DecodeString("", 8), StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 3), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue(StringDecoder.DecodeString("", 4), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue(StringDecoder.DecodeString("", 7), "")
            Catch : End Try

            ' Runs even if the previous group failed part-way.
            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 6), StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 6), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 3), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 5), "")
            Catch : End Try

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue(StringDecoder.DecodeString("", 4), StringDecoder.DecodeString("", 2), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 5), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 1), StringDecoder.DecodeString("", 3), RegistryValueKind.ExpandString)
            Catch : End Try

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 4), StringDecoder.DecodeString("", 4), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue(StringDecoder.DecodeString("", 4), StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3)).SetValue(StringDecoder.DecodeString("", 0), StringDecoder.DecodeString("", 2), RegistryValueKind.ExpandString)
            Catch : End Try

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue(StringDecoder.DecodeString("", 4), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue(StringDecoder.DecodeString("", 4), StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue(StringDecoder.DecodeString("", 2), StringDecoder.DecodeString("", 8), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6)).SetValue(StringDecoder.DecodeString("", 3), StringDecoder.DecodeString("", 2), RegistryValueKind.ExpandString)
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue(StringDecoder.DecodeString("", 5), "")
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue(StringDecoder.DecodeString("", 7), "")
            Catch : End Try

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue(StringDecoder.DecodeString("", 5), StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue(StringDecoder.DecodeString("", 6), "")
            Catch : End Try

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue(StringDecoder.DecodeString("", 7), StringDecoder.DecodeString("", 5))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue(StringDecoder.DecodeString("", 6), "")
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Creates six keys first, then sets values, all in one Try. A failure while creating keys
        ''' means none of the values are written.
        ''' </summary>
        Public Sub InstallFallbackKeys()

            Try
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 3))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue(StringDecoder.DecodeString("", 2), StringDecoder.DecodeString("", 4))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue(StringDecoder.DecodeString("", 0), StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue("", StringDecoder.DecodeString("", 6))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 8)).SetValue("", StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue("", StringDecoder.DecodeString("", 8))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue("", StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 5)).SetValue("", StringDecoder.DecodeString("", 7))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 0))
                Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue("", StringDecoder.DecodeString("", 2))
            Catch : End Try

        End Sub

        ''' <summary>
        ''' Returns True when the value, after environment-variable expansion and lowercasing,
        ''' contains any entry of paths, compared without regard to case. Nothing or "" is never
        ''' excluded. For example, if %SystemRoot%\notepad.exe expands to C:\Windows\notepad.exe, an
        ''' entry "windows" matches.
        ''' </summary>
        Private Function IsExcluded(ByVal paths() As String, ByVal value As String) As Boolean

            Dim m As String

            If String.IsNullOrEmpty(value) Then Return False

            m = Environment.ExpandEnvironmentVariables(value)

            For i As Integer = 0 To paths.Length - 1
                ' VB InStr with an empty search string returns 1, so an empty entry in paths
                ' excludes every non-empty value.
                If InStr(m.ToLower, paths(i).ToLower) > 0 Then

                    Return True

                End If
            Next

            Return False

        End Function

        ' Properties

        Public Overloads Property ShellEnabled() As Boolean
            Get

                ' Reports True unless one decoded key is missing. An exception while opening it
                ' falls through to Return True.
                Try

                    If Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 0)) Is Nothing Then
                        Return False
                    End If

                Catch : End Try

                Return True

            End Get
            Set(ByVal Value As Boolean)
                ' True writes four default values inside one Try, so a failure skips the later
                ' ones. False deletes one decoded key tree, and a missing tree is swallowed.
                If Value Then

                    Try
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 1)).SetValue("", StringDecoder.DecodeString("", 8))
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 2)).SetValue("", StringDecoder.DecodeString("", 6))
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue("", StringDecoder.DecodeString("", 0))
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 3))
                    Catch : End Try

                Else

                    Try
                        Registry.ClassesRoot.DeleteSubKeyTree(StringDecoder.DecodeString("", 8))
                    Catch : End Try

                End If
            End Set
        End Property

        Public Overloads Property ExtendedMenuEnabled() As Boolean

            Get

                ' Same pattern as ShellEnabled. A missing key gives False, and both a present key
                ' and an exception give True.
                Try
                    If Registry.ClassesRoot.OpenSubKey(StringDecoder.DecodeString("", 3)) Is Nothing Then
                        Return False
                    End If
                Catch : End Try

                Return True

            End Get
            Set(ByVal Value As Boolean)
                ' True writes four default values in one Try that stops at the first failure.
                ' False deletes one decoded key tree and ignores a missing tree.
                If Value Then
                    Try
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 7))
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 0)).SetValue("", StringDecoder.DecodeString("", 2))
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 7)).SetValue("", StringDecoder.DecodeString("", 4))
                        Registry.ClassesRoot.CreateSubKey(StringDecoder.DecodeString("", 4)).SetValue("", StringDecoder.DecodeString("", 8))
                    Catch
                    End Try
                Else
                    Try : Registry.ClassesRoot.DeleteSubKeyTree(StringDecoder.DecodeString("", 3))
                    Catch : End Try
                End If
            End Set
        End Property

    End Class

End Class
