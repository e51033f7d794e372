''' <summary>A control that shows a value it can read again.</summary>
Public Interface IRefreshable

    Sub RefreshValue()

End Interface
