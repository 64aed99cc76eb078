' Two named modes, Manage and Info; Manage is the default value zero.
Namespace ADtest
Public Enum AnzeigeModus
    Manage
    Info
End Enum
End Namespace
