' Obsolete memory kinds, hidden from property browsers; using them gives a compiler warning.
Namespace Driver
<System.Obsolete("Please use MemoryTypes.Type instead.")> _
<System.ComponentModel.Browsable(False)> _
Public Enum MemoryType
    MemoryTransputer
    PM
    EM
    DM
    DX
End Enum
End Namespace
