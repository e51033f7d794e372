''' <summary>
''' Обновление страницы компонентов автозапуска (ListContext) после изменений из ProfileTransferForm.
''' </summary>
Public Module ListRefresher

    Public Sub External_Update()
        If ProfileTransferForm._listContext IsNot Nothing Then ProfileTransferForm._listContext.Refresh()
    End Sub

End Module
