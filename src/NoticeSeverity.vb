''' <summary>How much a notice matters; NoticePanel colours its title by it.</summary>
Public Enum NoticeSeverity
    Debug
    Info
    Informational
    Warning
    [Error]
End Enum
