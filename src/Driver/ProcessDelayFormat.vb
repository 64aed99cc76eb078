Namespace Driver
''' <summary>Unit and precision of the process delay.</summary>
<Obsolete("Please use AlreVia.Driver.TimeSpan.PrefixFormat instead.")> _
Public Enum ProcessDelayFormat
    ''' <summary>
    ''' Must keep the same order as TimeSpan.PrefixFormat, because values are cast across.
    ''' </summary>
    Auto
    Seconds
    Milliseconds
    Microseconds
    Nanoseconds
    TimerTicks
End Enum
End Namespace
