' Process priority values numbered from zero: High, Low, then Unknown.
Namespace Driver
Public Enum ProcessPriority
    High
    Low
    Unknown
End Enum
End Namespace
