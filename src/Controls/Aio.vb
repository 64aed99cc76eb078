Namespace Controls
''' <summary>
''' Base of the analog channel controls; holds the value checks that the channels and their
''' owners share.
''' </summary>
Public Class Aio
    Inherits System.Windows.Forms.UserControl

    Public Shared Function CheckPgaGain(ByVal pgaGain As Integer) As Boolean
        Select Case pgaGain
            Case 1, 2, 4, 8
                Return True
        End Select
        Return False
    End Function

    Public Shared Function CheckResolutionInBit(ByVal resolutionInBit As Integer) As Boolean
        Select Case resolutionInBit
            Case 12, 14, 16, 18
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' A Double shows at most 15 significant digits, so more places would show only noise.
    ''' </summary>
    Public Shared Function CheckNumberOfDecimalPlaces(ByVal numberOfDecimalPlaces As Integer) As Boolean
        Return numberOfDecimalPlaces >= 0 AndAlso numberOfDecimalPlaces <= 15
    End Function

End Class
End Namespace
