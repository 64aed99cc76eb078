Namespace Driver
''' <summary>The prefix (exponent) and unit of a process frequency value.</summary>
<Obsolete("Please use AlreVia.Driver.Frequency.PrefixFormat instead.")> _
Public Enum ProcessFrequencyFormat
    ''' <summary>
    ''' Members are numbered implicitly from 0 (Auto) to 5 (GigaHertz).
    ''' </summary>
    Auto
    MilliHertz
    Hertz
    KiloHertz
    MegaHertz
    GigaHertz
End Enum
End Namespace
