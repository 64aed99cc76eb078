Namespace Driver
''' <summary>Type of the additional CPU for TiCo-processes.</summary>
Public Enum TiCoProcessorType
    ''' <summary>TiCo1 (T6)</summary>
    TiCo1 = 1
    ''' <summary>TiCo2 (T7)</summary>
    TiCo2
End Enum
End Namespace
