Namespace Controls
''' <summary>
''' Sorts channels by ChannelNumber. AioOrdinalNumberComparer below gives the order by OrdinalNumber
''' instead.
''' </summary>
Public Class AioChannelNumberComparer
    Implements IComparer(Of AnalogIoChannel)

    ''' <summary>
    ''' Compare(Nothing, ch) is False.CompareTo(True), which is -1.
    ''' </summary>
    Public Function Compare(ByVal x As AnalogIoChannel, ByVal y As AnalogIoChannel) As Integer Implements IComparer(Of AnalogIoChannel).Compare
        ' Nothing sorts before any channel, and two Nothing compare equal.
        If x Is Nothing OrElse y Is Nothing Then Return (x IsNot Nothing).CompareTo(y IsNot Nothing)
        Return x.ChannelNumber.CompareTo(y.ChannelNumber)
    End Function

End Class

Public Class AioOrdinalNumberComparer
    Implements IComparer(Of AnalogIoChannel)

    Public Function Compare(ByVal x As AnalogIoChannel, ByVal y As AnalogIoChannel) As Integer Implements IComparer(Of AnalogIoChannel).Compare
        ' Same rule for Nothing as in AioChannelNumberComparer.
        If x Is Nothing OrElse y Is Nothing Then Return (x IsNot Nothing).CompareTo(y IsNot Nothing)
        Return x.OrdinalNumber.CompareTo(y.OrdinalNumber)
    End Function

End Class
End Namespace
