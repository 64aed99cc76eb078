' Frequency subtype with a public constructor and no added state; its members forward to
' Frequency, and the obsolete overload maps the older ProcessFrequencyFormat enum onto
' Frequency.PrefixFormat.
Imports System.ComponentModel
Namespace Driver
<EditorBrowsable(EditorBrowsableState.Advanced), Browsable(False)> _
Public Class ProcessFrequency
    Inherits Frequency

    Public Sub New(ByVal frequency As Double)
        MyBase.New(frequency)
    End Sub

    Public Shadows ReadOnly Property Value() As Double
        Get
            Return MyBase.Value
        End Get
    End Property

    <Obsolete("Please use ToString(AlreVia.Driver.Frequency.PrefixFormat) instead.")> _
    Public Overloads Function ToString(ByVal frequencyFormat As ProcessFrequencyFormat) As String
        ' CType converts by numeric value, so each ProcessFrequencyFormat member maps to the
        ' PrefixFormat member with the same number.
        Return MyBase.ToString(CType(frequencyFormat, Frequency.PrefixFormat))
    End Function

    Public Overloads Function ToString(ByVal frequencyFormat As PrefixFormat) As String
        Return MyBase.ToString(frequencyFormat)
    End Function

    Public Overrides Function ToString() As String
        Return MyBase.ToString(PrefixFormat.Auto)
    End Function
End Class
End Namespace
