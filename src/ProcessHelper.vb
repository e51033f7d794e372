' Builds a snapshot of running processes from WMI Win32_Process instances, turning each one into a
' row of eleven strings. It then arranges those rows into a DevExpress tree by parent process ID,
' with icons taken from each row's file path. Command lines are normalized into file paths, with a
' PATH search as the fallback. Numeric priorities become localized names, which SetProcessPriority
' later maps back to ProcessPriorityClass values. The module field lastMatch passes the result of
' the recursive parent search from AppendUnderParent back to FillTree.
Imports System.IO
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes

Module ProcessHelper
    ''' <summary>
    ''' Shared with ProcessListForm, which lists these nodes and removes entries by the same index
    ''' as its list view rows, so the two must stay in the same order.
    ''' </summary>
    Public TreeNodes As New ArrayList()

#Region " Generate Processes Info "

    ''' <summary>
    ''' Holds column 1 of the last row that AppendUnderParent placed; the recursion ignores its own
    ''' return values and reports success only through this field, so FillTree clears it before each
    ''' search.
    ''' </summary>
    Private lastMatch As String
    ''' <summary>
    ''' Searches depth-first: each node's column 1 is compared to parentId, and on a match the row
    ''' is appended as that node's child and the loop at that level stops; otherwise the node's
    ''' children are searched before moving on to the next sibling. When nothing matches, lastMatch
    ''' keeps whatever it held before.
    ''' </summary>
    Private Function AppendUnderParent(ByVal nodes As TreeListNodes, ByVal parentId As String, ByVal row As String(), ByVal iconIndex As Int16) As String
        For Each node As TreeListNode In nodes
            If node.GetValue(1) = parentId Then
                node.TreeList.AppendNode(row, node.Id, iconIndex, iconIndex, iconIndex)
                lastMatch = row(1)
                Exit For
            End If
            AppendUnderParent(node.Nodes, parentId, row, iconIndex)
        Next
        Return lastMatch
    End Function
    Private Function GetPriorityName(ByVal priority As Int16) As String
        ' The six ranges cover every Int16 value, e.g. 8 falls in 7 to 8 and gets text 1717, which
        ' SetProcessPriority maps back to Normal; 4 or less gets the text it maps to Idle, and 14
        ' or more the text it maps to RealTime.
        If priority <= 4 Then Return Localizator.SG.Tr(Localizator.SG.Tr("", 1715), 1715)
        If priority >= 5 And priority <= 6 Then Return Localizator.SG.Tr(Localizator.SG.Tr("", 1716), 1716)
        If priority >= 7 And priority <= 8 Then Return Localizator.SG.Tr(Localizator.SG.Tr("", 1717), 1717)
        If priority >= 9 And priority <= 10 Then Return Localizator.SG.Tr(Localizator.SG.Tr("", 1718), 1718)
        If priority >= 11 And priority <= 13 Then Return Localizator.SG.Tr(Localizator.SG.Tr("", 1719), 1719)
        If priority >= 14 Then Return Localizator.SG.Tr(Localizator.SG.Tr("", 1720), 1720)
        Return Localizator.SG.Tr("", 1664)
    End Function
    ''' <summary>
    ''' Turns a raw command line into a file path: after lowercasing, the first matching prefix
    ''' branch strips its prefix, and an unrecognized form returns an empty string. The remainder is
    ''' cut at the first comma, unquoted, given the system drive letter when it starts with a
    ''' backslash, and given ":\" when it has no colon. Errors are logged and also yield an empty
    ''' string.
    ''' </summary>
    Public Function NormalizeExePath(ByVal strPath As String) As String
        Dim strArgs As String
        Try
            If strPath <> "" Then

                strPath = strPath.ToLower

                If InStr(strPath, StringDecoder.DecodeString("", 7)) = 0 AndAlso strPath.StartsWith("dosdevices") AndAlso strPath <> "???" Then
                    strPath = Trim(Regex.Split(strPath, "dosdevices")(1))
                ElseIf strPath.StartsWith("??\") AndAlso strPath <> " ??\" Then
                    ' Element 1 of the split is the text after the first marker, e.g.
                    ' "??\c:\app\run.exe" splits into "" and "c:\app\run.exe", and the second part
                    ' is kept.
                    strPath = Trim(Regex.Split(strPath, Regex.Escape("??\"))(1))
                ElseIf strPath.StartsWith("mountpoint") AndAlso strPath <> "??" Then
                    strPath = strPath.Replace(" ??", "")
                    strPath = Trim(Regex.Split(strPath, "mountpoint")(1))
                ElseIf strPath.StartsWith(Environment.SystemDirectory.ToLower & "\") AndAlso strPath <> Environment.SystemDirectory.ToLower & "\" Then
                    strPath = Trim(Regex.Split(strPath, StringDecoder.DecodeString("", 4))(1))
                ElseIf strPath.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower & ":\") AndAlso strPath <> Environment.SystemDirectory.Remove(0, 1).ToLower & "\??\" Then
                    strPath = Trim(Regex.Split(strPath, StringDecoder.DecodeString("", 5))(1))
                ElseIf strPath.StartsWith("\??\" & Environment.SystemDirectory.ToLower & "\") AndAlso strPath <> " ??\" & Environment.SystemDirectory.ToLower & "\" Then
                    strPath = strPath.Replace(" ??\", "")
                    strPath = Trim(Regex.Split(strPath, StringDecoder.DecodeString("", 3))(1))
                ElseIf strPath.StartsWith("\??\" & Environment.SystemDirectory.Remove(0, 1).ToLower & ":\") AndAlso strPath <> StringDecoder.DecodeString("", 6) & Environment.SystemDirectory.Remove(0, 1).ToLower & ":\" Then
                    strPath = strPath.Replace("\??\", "")
                    strPath = Trim(Regex.Split(strPath, StringDecoder.DecodeString("", 7))(1))
                Else
                    Return ""
                End If

                ' A quoted value like "c:\app\run.exe" becomes the text between its first two
                ' quotes.
                strArgs = Trim(strPath.Split(","c)(0))
                If strArgs.StartsWith("""") AndAlso strArgs.EndsWith("""") Then strArgs = (strArgs.Split(""""c))(1)
                ' E.g. with system directory C:\Windows\System32, GetSystemDrive returns C:\, so
                ' "\app\run.exe" becomes "C:\app\run.exe".
                If strArgs.StartsWith("\") Then strArgs = CStr(GetSystemDrive()(0)) & ":" & strArgs
                ' A value with no colon at all gets ":\" appended, e.g. "d" becomes "d:\".
                If InStr(strArgs, ":") = 0 Then strArgs = strArgs & ":\"
                Return strArgs
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Accepts either a file or a directory; any exception from the checks is logged and reported
    ''' as False.
    ''' </summary>
    Public Function PathExists(ByVal strPath As String) As Boolean
        Try
            If IO.File.Exists(strPath) OrElse IO.Directory.Exists(strPath) Then Return True
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Reads PATH by a case-insensitive key comparison over all environment variables. It joins
    ''' each semicolon-separated entry to EXE with exactly one backslash and returns the first
    ''' candidate that PathExists accepts, or an empty string. E.g. entry "c:\tools" and "run.exe"
    ''' give "c:\tools\run.exe".
    ''' </summary>
    Public Function FindInPath(ByVal EXE As String) As String
        Dim rs As String = ""
        For Each EV As System.Collections.DictionaryEntry In Environment.GetEnvironmentVariables
            If EV.Key.ToString().ToLower = "path" Then rs = EV.Value
        Next
        For Each LC As String In rs.Split(";"c)
            Dim s As String
            If LC.EndsWith("\") Then
                s = LC & EXE
            Else
                s = LC + "\" + EXE
            End If
            If PathExists(s) Then Return s
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Each property is read in its own Try, so a failing read leaves only that slot Nothing and
    ''' the row is still added. DoEvents keeps the UI message loop running during the slow
    ''' enumeration.
    ''' </summary>
    Public Function GetProcessList() As List(Of String())
        Dim pp As New List(Of String())
        Dim proc As Process() = Process.GetProcesses()
        Application.DoEvents()

        Dim oClass As New ManagementClass("Win32_Process")
        Dim instances As ManagementObjectCollection = oClass.GetInstances
        For Each oObject As Management.ManagementObject In instances
            Application.DoEvents()
            ' Indexes 0 to 10 give eleven slots; FillTree treats slot 1 as the node ID, slot 5 as
            ' the icon path and slot 10 as the parent ID, and slot 9 is always left empty.
            Dim strRow() As String = New String(10) {}
            Dim args(2) As String
            Try
                strRow(0) = oObject(StringDecoder.DecodeString("", 0))
            Catch
            End Try
            Try
                strRow(1) = oObject(StringDecoder.DecodeString("", 0)).ToString
            Catch
            End Try
            Try
                strRow(10) = oObject("ParentProcessID").ToString
            Catch
            End Try
            Try
                ' The method fills the args array in place, and its first element becomes slot 2.
                oObject.InvokeMethod(StringDecoder.DecodeString("", 5), args)
                strRow(2) = args(0)
            Catch
            End Try
            Try
                strRow(3) = oObject(StringDecoder.DecodeString("", 7)).ToString
                ' Relies on implicit conversion of the text to Int16; if that fails, the exception
                ' is swallowed and slot 3 keeps the raw number text.
                strRow(3) = GetPriorityName(strRow(3))
            Catch
            End Try
            Try
                ' CInt rounds the quotient, e.g. 5000 / 1024 ≈ 4.88 becomes 5.
                strRow(4) = CInt((oObject(StringDecoder.DecodeString("", 5)).ToString) / 1024)
            Catch
            End Try
            Try
                strRow(5) = oObject(StringDecoder.DecodeString("", 6))
            Catch
            End Try
            Try
                strRow(6) = oObject(StringDecoder.DecodeString("", 5))
            Catch
            End Try
            Try
                ' When slot 6 contains the marker text, slot 5 is replaced by a path derived from
                ' slot 6. If that path is non-empty but does not match the pattern, it is looked
                ' up on PATH instead, which yields an empty string when nothing is found.
                If Not strRow(6) Is Nothing AndAlso InStr(strRow(6).ToLower, StringDecoder.DecodeString("", 5)) > 0 Then
                    Dim pattern As String = StringDecoder.DecodeString("", 4)
                    strRow(5) = NormalizeExePath(strRow(6))
                    If strRow(5) <> "" AndAlso Trim(Regex.Match(strRow(5), pattern).ToString) = "" Then strRow(5) = FindInPath(strRow(5))

                End If
            Catch
            End Try
            Try
                If Not oObject(StringDecoder.DecodeString("", 8)) Is Nothing Then
                    strRow(7) = Management.ManagementDateTimeConverter.ToDateTime(oObject(StringDecoder.DecodeString("", 8))).ToString()
                End If
            Catch
            End Try
            Try
                ' Reads the company name from the file in slot 5; a missing or unreadable file
                ' leaves slot 8 Nothing.
                If Not strRow(5) Is Nothing Then
                    strRow(8) = FileVersionInfo.GetVersionInfo(strRow(5)).CompanyName
                End If
            Catch
            End Try
            strRow(9) = ""
            pp.Add(strRow)
            ' Each management object is disposed after its row is built, and the collection and
            ' class are disposed after the loop.
            oObject.Dispose()
        Next
        instances.Dispose()
        oClass.Dispose()
        Return pp
    End Function
#End Region

#Region " Import to TPT"

    ''' <summary>
    ''' Adds each row as a child of the node whose column 1 equals the row's parent ID, or as a root
    ''' when no such node exists, so rows nest only under parents added earlier. The image list must
    ''' already hold entries 0 and 1: extracted icons are appended and use their new index, and
    ''' failures fall back to 1.
    ''' </summary>
    Public Sub FillTree(ByVal t As DevExpress.XtraTreeList.TreeList, ByVal m As ImageList, ByVal p As List(Of String()))
        For Each r As String() In p
            Dim II As Int16
            Try
                If Not r(5) Is Nothing Then
                    Dim i As Icon = IconExtractor.SystemIcon(r(5), IconExtractor.IconSize.Small, "")
                    If i IsNot Nothing Then m.Images.Add(i)
                    II = If(i IsNot Nothing, m.Images.Count - 1, 1)
                Else
                    If r(1) = StringDecoder.DecodeString("", 6) OrElse r(1) = "system" Then
                        II = 0
                    Else
                        II = 1
                    End If
                End If
            Catch
                II = 1
            End Try
            If t.Nodes.Count = 0 Then
                t.AppendNode(r, -1, II, II, II)
            Else
                ' Cleared so a match left over from an earlier row cannot count for this one; a
                ' returned value that differs from this row's ID means no parent was found, so the
                ' row becomes a root.
                lastMatch = Nothing
                If AppendUnderParent(t.Nodes, r(10), r, II) <> r(1) Then t.AppendNode(r, -1, II, II, II)
            End If
        Next
        t.ExpandAll()
    End Sub

#End Region

#Region " Process KillProcessList "

    Private Function GetSystemDrive() As String
        ' Goes two levels up from the system directory, e.g. C:\Windows\System32 gives C:\Windows
        ' and then C:\, whose first character NormalizeExePath uses as the drive letter.
        Return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory).ToString()).ToString()
    End Function
    ''' <summary>
    ''' A missing icon or any extraction failure clears the picture box instead of raising an error.
    ''' </summary>
    Public Sub SetPictureImage(ByVal pictureBox As PictureBox, ByVal filePath As String)
        Try
            pictureBox.Image = IconExtractor.SystemIcon(filePath, IconExtractor.IconSize.Large, "").ToBitmap()
        Catch
            pictureBox.Image = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Compares the text against the same localized names that GetPriorityName produces and sets
    ''' the matching priority class. Text that matches none leaves the priority unchanged yet still
    ''' returns True. Exceptions, such as for a process that has exited, are logged and return
    ''' False.
    ''' </summary>
    Public Function SetProcessPriority(ByVal pid As Int32, ByVal priority As String) As Boolean
        Try
            Dim proc As Process = Process.GetProcessById(pid)
            If priority = Localizator.SG.Tr(Localizator.SG.Tr("", 1720), 1720) Then
                proc.PriorityClass = ProcessPriorityClass.RealTime
            ElseIf priority = Localizator.SG.Tr(Localizator.SG.Tr("", 1719), 1719) Then
                proc.PriorityClass = ProcessPriorityClass.High
            ElseIf priority = Localizator.SG.Tr(Localizator.SG.Tr("", 1718), 1718) Then
                proc.PriorityClass = ProcessPriorityClass.AboveNormal
            ElseIf priority = Localizator.SG.Tr(Localizator.SG.Tr("", 1717), 1717) Then
                proc.PriorityClass = ProcessPriorityClass.Normal
            ElseIf priority = Localizator.SG.Tr(Localizator.SG.Tr("", 1716), 1716) Then
                proc.PriorityClass = ProcessPriorityClass.BelowNormal
            ElseIf priority = Localizator.SG.Tr(Localizator.SG.Tr("", 1715), 1715) Then
                proc.PriorityClass = ProcessPriorityClass.Idle
            End If
            Return True
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Return False
        End Try
    End Function

#End Region

End Module
