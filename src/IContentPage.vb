''' <summary>
''' A page of the main window: its busy flag, its load (called when the page is first shown) and its translation.
''' </summary>
Public Interface IContentPage

    Property IsLoading As Boolean

    Sub LoadContent()

    Sub ApplyLocalization()

End Interface
