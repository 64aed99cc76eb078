Namespace Controls
''' <summary>
''' Orders Dio8 objects by their ByteNumber alone, so an instance can be passed wherever an
''' IComparer(Of Dio8) is accepted, such as a list sort.
''' </summary>
Public Class Dio8ByteNumberComparer
    Implements IComparer(Of Dio8)

    Public Function Compare(ByVal x As Dio8, ByVal y As Dio8) As Integer Implements IComparer(Of Dio8).Compare
        ' Nothing sorts before any Dio8, and two Nothing compare equal.
        If x Is Nothing Then
            If y Is Nothing Then
                Return 0
            Else
                Return -1
            End If
        ElseIf y Is Nothing Then
            Return 1
        Else
            ' Sorts ascending: ByteNumber 2 against 5 gives a negative result, so 2 comes first,
            ' and equal numbers return 0.
            Return x.ByteNumber.CompareTo(y.ByteNumber)
        End If
    End Function

End Class
End Namespace
