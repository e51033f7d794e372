Imports System.IO
Imports System.Text

''' <summary>
''' Ярлык (.lnk, формат Shell Link): цель, её аргументы и запись ярлыка на её путь.
''' </summary>
Public Class ShortcutFile

    ''' <summary>
    ''' The sixteen bytes Save writes right after the header size as the link's class identifier;
    ''' Read skips them without checking.
    ''' </summary>
    Private Shared ReadOnly LinkClsid As Byte() = {&H1, &H14, &H2, 0, 0, 0, 0, 0, &HC0, 0, 0, 0, 0, 0, 0, &H46}

    Private ReadOnly _path As String
    Private _target As String = ""
    Private _arguments As String = ""

    ''' <summary>
    ''' A missing file is not read, so target and arguments stay empty, and Save then creates the
    ''' file.
    ''' </summary>
    Public Sub New(ByVal path As String)
        _path = path
        If File.Exists(path) Then Read()
    End Sub

    ''' <summary>
    ''' Цель ярлыка с аргументами
    ''' </summary>
    Public Function CommandLine() As String
        ' Joined with one space and no quoting. For example, target x.exe with arguments -v gives
        ' "x.exe -v".
        If _arguments = "" Then Return _target
        Return _target & " " & _arguments
    End Function

    Public Sub SetTargetPath(ByVal path As String)
        _target = path
    End Sub

    Private Sub Read()
        Using r As New BinaryReader(File.OpenRead(_path))
            If r.ReadInt32() <> &H4C Then Throw New InvalidDataException(_path)
            r.ReadBytes(16)
            Dim flags As Integer = r.ReadInt32()
            ' Skips the rest of the fixed 0x4C-byte header, whose fields after the flags are not
            ' needed; a first field other than 0x4C has already thrown.
            r.BaseStream.Position = &H4C
            ' LinkTargetIDList
            If (flags And 1) <> 0 Then r.ReadBytes(r.ReadUInt16())
            ' LinkInfo: LocalBasePath + CommonPathSuffix
            If (flags And 2) <> 0 Then
                ' LinkInfo's size counts its own four bytes, so the reader steps back to load the
                ' whole structure and read the offsets inside it from its start.
                Dim size As Integer = r.ReadInt32()
                r.BaseStream.Position -= 4
                Dim info As Byte() = r.ReadBytes(size)
                ' A target is taken only when VolumeIDAndLocalBasePath is set, as base path plus
                ' common suffix. A header of 0x24 bytes or more has Unicode offsets at 0x1C and
                ' 0x20; a shorter header has only the ANSI offsets at 0x10 and 0x18.
                If (BitConverter.ToInt32(info, 8) And 1) <> 0 Then
                    If BitConverter.ToInt32(info, 4) >= &H24 Then
                        _target = TextAt(info, BitConverter.ToInt32(info, &H1C), True) & TextAt(info, BitConverter.ToInt32(info, &H20), True)
                    Else
                        _target = TextAt(info, BitConverter.ToInt32(info, &H10), False) & TextAt(info, BitConverter.ToInt32(info, &H18), False)
                    End If
                End If
            End If
            ' StringData: имя, относительный путь, рабочая папка, аргументы
            Dim unicode As Boolean = (flags And &H80) <> 0
            ' Flags 0x4, 0x8, 0x10 and 0x20 mark the optional strings in their fixed order. Each
            ' present string must be read to reach the next, but only the fourth, the arguments,
            ' is kept; counts are in characters.
            For bit As Integer = 0 To 3
                If (flags And (4 << bit)) <> 0 Then
                    Dim count As Integer = r.ReadUInt16()
                    Dim text As String = If(unicode, Encoding.Unicode.GetString(r.ReadBytes(count * 2)), Encoding.Default.GetString(r.ReadBytes(count)))
                    If bit = 3 Then _arguments = text
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Reads a NUL-terminated string; Unicode text is scanned two bytes at a time for a zero pair.
    ''' Without a terminator, either branch throws.
    ''' </summary>
    Private Shared Function TextAt(ByVal data As Byte(), ByVal offset As Integer, ByVal unicode As Boolean) As String
        Dim [end] As Integer = offset
        If unicode Then
            While data([end]) <> 0 OrElse data([end] + 1) <> 0
                [end] += 2
            End While
            Return Encoding.Unicode.GetString(data, offset, [end] - offset)
        End If
        [end] = Array.IndexOf(data, CByte(0), offset)
        Return Encoding.Default.GetString(data, offset, [end] - offset)
    End Function

    Public Sub Save()
        Dim ansiPath As Byte() = Encoding.Default.GetBytes(_target & ChrW(0))
        Dim widePath As Byte() = Encoding.Unicode.GetBytes(_target & ChrW(0))
        ' 0x20 below adds HasArguments.
        Dim flags As Integer = &H82                                      ' HasLinkInfo, IsUnicode
        If _arguments <> "" Then flags = flags Or &H20
        ' The LinkInfo header (0x24) plus the VolumeID (0x11) put the ANSI base path at 0x35, and
        ' the empty ANSI suffix follows it. For example, an 8-character target gives 9 ANSI bytes,
        ' so the suffix is at 0x3E, the Unicode path at 0x3F, and LinkInfo is 0x3E+3+18 = 83
        ' bytes.
        Dim suffix As Integer = &H35 + ansiPath.Length
        Using w As New BinaryWriter(File.Create(_path))
            ' ShellLinkHeader
            w.Write(&H4C) : w.Write(LinkClsid) : w.Write(flags)
            ' The 36 zero bytes cover the attributes, three times, file size and icon index. The
            ' ShowCommand and 12 bytes of hotkey and reserved fields then end the header at 0x4C.
            w.Write(New Byte(35) {}) : w.Write(1) : w.Write(New Byte(11) {})
            ' LinkInfo (заголовок 0x24) и VolumeID (0x11: локальный диск, без метки)
            For Each value As Integer In {suffix + 3 + widePath.Length, &H24, 1, &H24, &H35, 0, suffix, suffix + 1, suffix + 1 + widePath.Length,
                                         &H11, 3, 0, &H10}
                w.Write(value)
            Next
            ' Label, ANSI path, ANSI suffix, Unicode path and Unicode suffix, in the order the
            ' offsets above assume.
            w.Write(CByte(0)) : w.Write(ansiPath) : w.Write(CByte(0)) : w.Write(widePath) : w.Write(CShort(0))
            ' The character count is followed by Unicode text with no terminator, as Read expects
            ' with IsUnicode set. More than 32767 characters overflows CShort and throws.
            If _arguments <> "" Then w.Write(CShort(_arguments.Length)) : w.Write(Encoding.Unicode.GetBytes(_arguments))
            ' TerminalBlock
            w.Write(0)
        End Using
    End Sub

End Class
