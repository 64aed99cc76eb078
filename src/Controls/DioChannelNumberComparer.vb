Namespace Controls
Public Class DioChannelNumberComparer
    Implements IComparer(Of DioChannel)

    Public Function Compare(ByVal x As DioChannel, ByVal y As DioChannel) As Integer Implements IComparer(Of DioChannel).Compare
        ' Nothing sorts before any channel, and two Nothing compare equal.
        If x Is Nothing OrElse y Is Nothing Then Return (x IsNot Nothing).CompareTo(y IsNot Nothing)
        Return x.ChannelNumber.CompareTo(y.ChannelNumber)
    End Function

End Class
End Namespace
