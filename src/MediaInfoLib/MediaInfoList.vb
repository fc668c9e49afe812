' Declares three enums for the MediaInfoLib namespace; the first two use power-of-two values, so
' their members can be combined as bit flags.
Namespace MediaInfoLib
Public Enum InfoFileOptions
    FileOption_Nothing = &H0
    FileOption_NoRecursive = &H1
    FileOption_CloseAll = &H2
    FileOption_Max = &H4
End Enum

Public Enum Status
    None = &H0
    Accepted = &H1
    Filled = &H2
    Updated = &H4
    Finalized = &H8
End Enum

Public Enum InfoOptions
    ShowInInform
    Support
    ShowInSupported
    TypeOfValue
End Enum
End Namespace
