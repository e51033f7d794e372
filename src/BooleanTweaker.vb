''' <summary>A boolean setting by name, kept in the program's settings.</summary>
Public Class BooleanTweaker
    Implements Interfaces.IBooleanTweaker

    Private ReadOnly name As String
    Private ReadOnly defaultValue As Boolean

    ''' <summary>
    ''' Passes False as the default, so every SettingsStore read made by this tweak uses False as
    ''' its fallback argument.
    ''' </summary>
    Public Sub New(name As String)
        Me.New(name, False)
    End Sub

    Public Sub New(name As String, defaultValue As Boolean)
        Me.name = name
        Me.defaultValue = defaultValue
    End Sub

    Public Property Value As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Reads through to SettingsStore on every get, with defaultValue as the fallback
            ' argument; nothing is cached in this object.
            Return SettingsStore.GetValue(name, defaultValue)
        End Get
        Set(value As Boolean)
            ' Writes straight to the store; defaultValue plays no part in a set.
            SettingsStore.SetValue(name, value)
        End Set
    End Property

    Public ReadOnly Property DisplayName As String Implements Interfaces.IBooleanTweaker.DisplayName
        Get
            Return name
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            ' No description is offered, so callers get Nothing.
            Return Nothing
        End Get
    End Property

    ''' <summary>Whether the setting of that name is on (off when never set).</summary>
    Public Shared Function IsEnabled(name As String) As Boolean
        ' Builds a temporary tweak, reads it once and writes nothing.
        Return New BooleanTweaker(name).Value
    End Function

End Class
