' Reads one string from a native module's string table through Windows API calls. The caller's
' module is loaded, LoadStringA copies the entry into a buffer, and the module is freed. A failure
' at any step yields an empty string instead of an exception.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Security.Permissions


Public Class NativeResources

    ' adhoc, pinvoke declared apis . 
    '================================================================================================================    
    Private Declare Ansi Function FreeLibrary Lib "kernel32" (ByVal hLibModule As IntPtr) As Boolean
    ''' <summary>
    ''' The Ansi declarations marshal the library name and the text as single-byte strings, matching
    ''' the A-suffixed entry points.
    ''' </summary>
    Private Declare Ansi Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" _
        (ByVal sLibName As String) As IntPtr
    Private Declare Ansi Function LoadString Lib "user32" Alias "LoadStringA" _
        (ByVal hInstance As IntPtr, _
         ByVal uID As UInt32, _
         ByVal szBuff As StringBuilder, _
         ByVal nSizeBuff As Int32) As Int32


    ' read a string from the resource table
    '============================================================================================================
    Public Shared Function LoadResourceString( _
                             ByVal Source As String, _
                             ByVal Index As Integer _
                            ) As String
        Dim hLib As IntPtr = New IntPtr
        ' The capacity of 300 is passed as the buffer size, so longer resource strings come back
        ' truncated.
        Dim ans As StringBuilder = New StringBuilder(300)

        Try

            ' Load the source library
            ' Extract the Res String
            hLib = NativeResources.LoadLibrary(Source)
            If (hLib <> IntPtr.Zero) Then
                ' LoadString returns the count of characters copied, and zero means the id is
                ' absent or empty.
                If (NativeResources.LoadString(hLib, _
                                                CType(Index, UInt32), _
                                                ans, _
                                                ans.Capacity) > 0) Then

                    ' free the library and return the value.
                    NativeResources.FreeLibrary(hLib)
                    Return ans.ToString
                End If
            End If

            ' free and return;
            NativeResources.FreeLibrary(hLib)
        Catch
        End Try

        ' Reached on any failure, including an unloaded library or an exception swallowed by the
        ' empty Catch.
        Return ""
    End Function


End Class
