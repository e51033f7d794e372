''' <summary>
''' An entry of the optimizer: a process running on this machine (its name, group, processor time in milliseconds,
''' state, key and description) and its tweak, kept in the settings under the process name.
''' </summary>
Public Class ProcessEntry
    Implements Interfaces.IBooleanTweaker

    Public Property Name As String
    Public Property Group As String
    Public Property Usage As Long
    Public Property State As String
    Public Property Key As String
    Public Property Description As String Implements Interfaces.IBooleanTweaker.Description

    Public Property Value As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return SettingsStore.GetValue(Of Boolean)("Optimize " & Name, False)
        End Get
        Set(value As Boolean)
            SettingsStore.SetValue(Of Boolean)("Optimize " & Name, value)
        End Set
    End Property

    Public ReadOnly Property DisplayName As String Implements Interfaces.IBooleanTweaker.DisplayName
        Get
            Return Name
        End Get
    End Property

End Class
