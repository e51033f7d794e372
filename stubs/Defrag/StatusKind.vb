''' <summary>
''' Stands in for the defragmentation engine's job kinds: Idle analyses a partition, Done defragments it.
''' </summary>
Public Enum StatusKind
    Idle
    Done
End Enum
