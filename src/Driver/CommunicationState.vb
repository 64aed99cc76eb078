' Communication outcomes numbered from zero; Ok is zero, so a default value reads as Ok.
Namespace Driver
Public Enum CommunicationState
    Ok
    CommunicationError
    WrongDriver
    WrongPassword
    TimeoutTcpIP
    TimeoutToLink
    TimeoutFromLink
    UnknownError
End Enum
End Namespace
