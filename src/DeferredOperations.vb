''' <summary>
''' Shell operations that wait for the next start of the program: kept in the settings
''' by <see cref="AddToDeferred"/>, done and cleared by <see cref="RunPending"/> at start.
''' </summary>
Public NotInheritable Class DeferredOperations

    Public Enum ShellAction
        RebuildIconCache
    End Enum

    Private Const SettingName As String = "DeferredOperations"

    Public Shared Sub AddToDeferred(ByVal action As ShellAction)
        Dim pending As String = SettingsStore.GetValue(SettingName, "")
        If Array.IndexOf(pending.Split(","c), action.ToString()) >= 0 Then Return
        SettingsStore.SetValue(SettingName, If(pending = "", "", pending & ",") & action.ToString())
        SettingsStore.Save()
    End Sub

    Public Shared Sub RunPending()
        Dim pending As String = SettingsStore.GetValue(SettingName, "")
        If pending = "" Then Return
        SettingsStore.SetValue(SettingName, "")
        For Each name As String In pending.Split(","c)
            Select Case CType([Enum].Parse(GetType(ShellAction), name), ShellAction)
                Case ShellAction.RebuildIconCache
                    ShellNotifications.RebuildIconCache()
            End Select
        Next
    End Sub

End Class
