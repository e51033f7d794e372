Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The program's settings, kept in the registry under HKEY_CURRENT_USER\Software\SystemMaintenance.
''' </summary>
Public NotInheritable Class SettingsStore

    Public Const KeyPath As String = "Software\SystemMaintenance"

    Public Shared ReadOnly Property DataFolder As String
        Get
            ' The folder path is only built here, under the user's local application data; nothing
            ' in this class creates the folder.
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SystemMaintenance")
        End Get
    End Property

    ''' <summary>
    ''' Opens the key read-only on each call. A missing key or value gives defaultValue, and so does
    ''' any failure while opening, parsing or converting, which is logged first.
    ''' </summary>
    Public Shared Function GetValue(Of T)(name As String, defaultValue As T) As T
        Try
            Using key = Registry.CurrentUser.OpenSubKey(KeyPath)
                Dim value = If(key Is Nothing, Nothing, key.GetValue(name))
                If value Is Nothing Then Return defaultValue
                ' SetValue stores a DateTime in the round-trip "o" form, and it is parsed back
                ' with the invariant culture, so the value reads the same whatever the user's
                ' locale.
                If GetType(T) = GetType(DateTime) Then Return CType(CObj(DateTime.Parse(CStr(value), Globalization.CultureInfo.InvariantCulture)), T)
                ' Other values come back from text. For example, True is stored as "True" and
                ' ChangeType turns it into a Boolean again; "abc" read as Integer throws and falls
                ' to the catch.
                Return CType(Convert.ChangeType(value, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
            End Using
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Return defaultValue
        End Try
    End Function

    Public Shared Sub SetValue(Of T)(name As String, value As T)
        ' CreateSubKey opens the key for writing and creates it on first use. Unlike GetValue,
        ' failures here reach the caller.
        Using key = Registry.CurrentUser.CreateSubKey(KeyPath)
            If TypeOf value Is DateTime Then
                key.SetValue(name, CType(CObj(value), DateTime).ToString("o", Globalization.CultureInfo.InvariantCulture))
            Else
                key.SetValue(name, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
            End If
        End Using
    End Sub

    ''' <summary>Each value is written when it is set; this flushes the key.</summary>
    Public Shared Sub Save()
        Using key = Registry.CurrentUser.CreateSubKey(KeyPath)
            key.Flush()
        End Using
    End Sub

End Class
