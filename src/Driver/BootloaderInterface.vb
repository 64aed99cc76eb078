' Contract for a bootloader: an availability check, programming and reading back a
' BootloaderContent, enabling it, and feedback and progress events that pass listeners a
' CancelEventArgs.
Imports System.ComponentModel

Namespace Driver
Public Interface BootloaderInterface
    Function GetBootloaderAvailable() As Boolean
    Sub Program(ByVal Content As BootloaderContent)
    Function Readback(ByVal getBinaryFiles As Boolean) As BootloaderContent
    Sub Enable(ByVal enable As Boolean)
    Event BootloaderFeedback(ByVal feedback As FeedBackEnum, ByVal e As CancelEventArgs)
    Event BootloaderProgress(ByVal value As Single, ByVal e As CancelEventArgs)
    Enum FeedBackEnum
        System_Not_Initialized
        System_Has_No_Bootloader
    End Enum
    Class BootloaderContent
        Property Enabled As Boolean
        Property ReadBackAllowed As Boolean
        Sub New()
            ' Fills all eleven slots (0 to 10) with an item whose Filename is empty; the array
            ' already exists here because field initializers run before this loop.
            For i As Integer = 0 To BootloaderItems.Length - 1
                BootloaderItems(i) = New BootloaderItemInfo
                BootloaderItems(i).Filename = String.Empty
            Next
        End Sub
        Public Class BootloaderItemInfo
            Property Filename As String
            Property FileSize As Integer
            Property LastWriteTime As Date
            Property Binfile As Byte()
        End Class
        Public BootloaderItems(10) As BootloaderItemInfo
    End Class

End Interface
End Namespace
