' Shared helpers that convert between digit counts and volts over a span of 20 V centred on zero,
' scaled by a PGA gain, plus a generic range check; the private constructor prevents instances.
Imports Microsoft.VisualBasic

Namespace ADtest
Public NotInheritable Class Tools

    Private Sub New()
    End Sub

    Public Shared Function DigitToVolt(ByVal digits As Double, ByVal resolution As Integer, ByVal pgaGain As Integer) As Double
      ' Digit to Voltage
      'UInVolt = (value / 2 ^ (resolution) * 20) - 10
      '/ pgaGain: Multiply by Pga Gain

      If (digits < 0) Then
        digits = 0
      End If

      ' Clamps to the highest code, e.g. resolution 18 gives 262143.
      If (digits > 2 ^ resolution - 1) Then
        digits = 2 ^ resolution - 1
      End If

      ' Example: digits 32768, resolution 16, gain 1 gives 0.5 * 20 - 10 = 0 V; gain 2 halves
      ' every result.
      Return ((((digits / (2 ^ resolution)) * 20) - 10) / pgaGain)
    End Function

    ''' <summary>
    ''' Inverse of DigitToVolt; the result is clamped to 0 .. 2^resolution - 1 and is not rounded.
    ''' </summary>
    Public Shared Function VoltToDigit(ByVal uInVolt As Double, ByVal resolution As Integer, ByVal pgaGain As Integer) As Double
      'Voltage to Digits
      Dim digit As Double = (((uInVolt * pgaGain) + 10) / 20) * (2 ^ (resolution))

      If (digit < 0) Then
        digit = 0
      End If

      If (digit > 2 ^ resolution - 1) Then
        digit = 2 ^ resolution - 1
      End If

      Return digit
    End Function

    Public Shared Function CheckLimits(Of T As IComparable)(ByVal value As T, ByVal max As T, ByVal min As T) As Boolean
      ' Both bounds are inclusive; note that max comes before min in the argument list.
      If value.CompareTo(min) < 0 OrElse value.CompareTo(max) > 0 Then
        Return False
      End If

      Return True
    End Function

  End Class

End Namespace
