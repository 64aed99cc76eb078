Namespace Hilfsfunktionen
Public NotInheritable Class AioHelper

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Digits of a 16-bit output at gain 1 for a voltage of -10..+10 V; 0 V gives 32768.
    ''' </summary>
    Public Shared Function VoltageToDigits(ByVal voltage As Double) As Integer
        Return CInt(ADtest.Tools.VoltToDigit(voltage, 16, 1))
    End Function

End Class
End Namespace
