' Ways a device can be connected, numbered from zero starting at Link.
Namespace Driver
Public Enum DeviceConnectionType
    Link
    Usb
    UsbNotReady
    TcpIP
    Unknown
End Enum
End Namespace
