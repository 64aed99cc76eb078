' Processor types numbered from zero in declaration order, T2 first and T12_1 last.
Namespace Driver
Public Enum ProcessorType
    T2
    T4
    T5
    T8
    T9
    T10
    T11
    T12
    T12_1
End Enum
End Namespace
