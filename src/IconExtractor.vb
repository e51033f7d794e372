Imports System.IO
Imports System.Text

''' <summary>
''' Icons of files, through System.Drawing (no shell here): an .ico file's own icon, otherwise the icon
''' Icon.ExtractAssociatedIcon gives for the file. Nothing where the file is missing or has no icon.
''' </summary>
Public NotInheritable Class IconExtractor

    Public Enum IconSize
        Small
        Large
        SmallIcon = Small
    End Enum

    ''' <summary>The icon of the file at path (or, if that is missing, of the file at fallback) in the given size.</summary>
    Public Shared Function GetIcon(path As String, size As IconSize, fallback As String) As Icon
        Dim icon As Icon = GetIcon(path, 0)
        If icon Is Nothing AndAlso Not String.IsNullOrEmpty(fallback) Then icon = GetIcon(fallback, 0)
        If icon Is Nothing Then Return Nothing
        Dim side As Int32 = If(size = IconSize.Large, 32, 16)
        Return New Icon(icon, side, side)
    End Function

    Public Shared Function ExtractIcon(path As String, size As IconSize, fallback As String) As Icon
        Return GetIcon(path, size, fallback)
    End Function

    Public Shared Function SystemIcon(path As String, size As IconSize, fallback As String) As Icon
        Return GetIcon(path, size, fallback)
    End Function

    ''' <summary>
    ''' The icon at index in the file. System.Drawing reads one icon per file: the .ico file's, or the one associated with a program or library.
    ''' </summary>
    Public Shared Function GetIcon(path As String, index As Int32) As Icon
        Try
            If String.IsNullOrEmpty(path) Then Return Nothing
            path = Environment.ExpandEnvironmentVariables(path).Trim().Trim(""""c)
            If Not File.Exists(path) Then Return Nothing
            If String.Equals(IO.Path.GetExtension(path), ".ico", StringComparison.OrdinalIgnoreCase) Then Return New Icon(path)
            Return Icon.ExtractAssociatedIcon(path)
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Return Nothing
        End Try
    End Function

    Public Shared Function GetIconFromDll(path As String, index As Int32) As Icon
        Return GetIcon(path, index)
    End Function

    Public Shared Function GetIconBitmap(path As String, index As Int16, large As Boolean) As Bitmap
        Dim icon As Icon = GetIcon(path, index)
        If icon Is Nothing Then Return Nothing
        Dim side As Int32 = If(large, 32, 16)
        Return New Icon(icon, side, side).ToBitmap()
    End Function

    ''' <summary>Splits an icon location "path,index" into {path, index}; the index is "0" when absent.</summary>
    Public Shared Function SplitIconLocation(location As String) As String()
        Dim comma As Int32 = location.LastIndexOf(","c)
        If comma < 0 Then Return New String() {location.Trim(""""c), "0"}
        Return New String() {location.Substring(0, comma).Trim(""""c), location.Substring(comma + 1).Trim()}
    End Function

    ''' <summary>
    ''' Lets the user choose a file to take an icon from, starting at path. On OK path holds the chosen file,
    ''' index is 0 and the result is 1; otherwise 0.
    ''' </summary>
    Public Shared Function PickIcon(owner As IntPtr, path As StringBuilder, capacity As Int32, ByRef index As Int32) As Int32
        Using dialog As New OpenFileDialog()
            dialog.Filter = "Icons (*.ico;*.exe;*.dll)|*.ico;*.exe;*.dll|*.*|*.*"
            dialog.FileName = path.ToString()
            If dialog.ShowDialog(Control.FromHandle(owner)) <> DialogResult.OK Then Return 0
            path.Length = 0
            path.Append(dialog.FileName, 0, Math.Min(dialog.FileName.Length, capacity))
            index = 0
            Return 1
        End Using
    End Function

End Class
