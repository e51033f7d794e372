''' <summary>
''' A tweak that is one of several options, its choice kept in the settings under its name.
''' </summary>
Public MustInherit Class SelectTweak

    Protected Sub New(name As String, options As String())
        Me.Name = name
        Me.Options = options
    End Sub

    Public ReadOnly Property Name As String

    Public ReadOnly Property Options As String()

    Public Property SelectedIndex As Integer
        Get
            Return SettingsStore.GetValue(Name, 0)
        End Get
        Set(value As Integer)
            SettingsStore.SetValue(Name, value)
        End Set
    End Property

End Class
