' Process states numbered from zero, so NotLoaded is the default value.
Namespace Driver
Public Enum ProcessStatus
    NotLoaded
    Stopped
    Running
    TryingToStop
    Unknown
End Enum
End Namespace
