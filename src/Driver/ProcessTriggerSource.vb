Namespace Driver
''' <summary>Timer or external trigger.</summary>
Public Enum ProcessTriggerSource
    ''' <summary>The process' time controlled loop is triggered by the Timer.</summary>
    Timer
    ''' <summary>The process' time controlled loop is triggered by an external event.</summary>
    External
    ''' <summary>
    ''' Timer is 0 and so the default; Unknown is 2.
    ''' </summary>
    Unknown
End Enum
End Namespace
