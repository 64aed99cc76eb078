' Holds a frequency in hertz and formats it with an SI prefix. Every ToString overload ends in the
' two-argument version. That version either scales by the chosen prefix or, for Auto, picks a
' prefix from the magnitude and calls itself once with it.
Namespace Driver
Public Class Frequency
    Private _Frequency As Double

    ''' <summary>
    ''' Leaves _Frequency at 0, which Auto formatting renders in millihertz because 0 is below 1.
    ''' </summary>
    Friend Sub New()
    End Sub

    Friend Sub New(ByVal frequency As Double)
        _Frequency = frequency
    End Sub

    Public ReadOnly Property Value() As Double
        Get
            Return _Frequency
        End Get
    End Property

    Public Overloads Function ToString(ByVal prefixFormat As PrefixFormat, _
                                       ByVal formatString As String) As String
        Select Case prefixFormat
            Case PrefixFormat.Auto
                ' Thresholds pick the largest prefix that keeps the scaled value at least 1. 2500
                ' is below 1,000,000 but not below 1000, so it becomes 2500 / 1000 = 2.5 with kHz.
                ' Anything below 1, negatives included, goes to mHz.
                If _Frequency < 1 Then
                    Return ToString(PrefixFormat.MilliHertz, formatString)
                ElseIf _Frequency < 1000 Then
                    Return ToString(PrefixFormat.Hertz, formatString)
                ElseIf _Frequency < 1000000 Then
                    Return ToString(PrefixFormat.KiloHertz, formatString)
                ElseIf _Frequency < 1000000000 Then
                    Return ToString(PrefixFormat.MegaHertz, formatString)
                Else : Return ToString(PrefixFormat.GigaHertz, formatString)
                End If
            Case PrefixFormat.GigaHertz
                Return Tools.NumberToString(_Frequency / 1000000000, formatString) & " GHz"
            Case PrefixFormat.Hertz
                Return Tools.NumberToString(_Frequency, formatString) & " Hz"
            Case PrefixFormat.KiloHertz
                Return Tools.NumberToString(_Frequency / 1000, formatString) & " kHz"
            Case PrefixFormat.MegaHertz
                Return Tools.NumberToString(_Frequency / 1000000, formatString) & " MHz"
            Case PrefixFormat.MilliHertz
                Return Tools.NumberToString(_Frequency * 1000, formatString) & " mHz"
            ' Values outside the enum fall back to plain hertz instead of throwing.
            Case Else
                Return Tools.NumberToString(_Frequency, formatString) & " Hz"
        End Select
    End Function

    Public Overloads Function ToString(ByVal format As PrefixFormat) As String
        Return ToString(format, "G")
    End Function

    Public Overrides Function ToString() As String
        Return ToString(PrefixFormat.Auto)
    End Function

    Public Overloads Function ToString(ByVal format As String) As String
        Return ToString(PrefixFormat.Auto, format)
    End Function

    Public Enum PrefixFormat
        Auto
        MilliHertz
        Hertz
        KiloHertz
        MegaHertz
        GigaHertz
    End Enum
End Class
End Namespace
