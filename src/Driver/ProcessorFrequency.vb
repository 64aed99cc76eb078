' Frequency subtype that only code in the same assembly can construct; Value and ToString forward
' to Frequency.
Imports System.ComponentModel
Namespace Driver
<EditorBrowsable(EditorBrowsableState.Advanced), Browsable(False)> _
Public Class ProcessorFrequency
    Inherits Frequency

    Friend Sub New(ByVal frequency As Double)
        MyBase.New(frequency)
    End Sub

    Public Shadows ReadOnly Property Value() As Double
        Get
            Return MyBase.Value
        End Get
    End Property

    ''' <summary>
    ''' Same signature as the base overload, so calls typed as ProcessorFrequency reach this one and
    ''' draw the obsolete warning, while calls through a Frequency reference do not.
    ''' </summary>
    <Obsolete("Please use ToString(Frequency.PrefixFormat) instead.")> _
    Public Overloads Function ToString(ByVal frequencyFormat As PrefixFormat) As String
        Return MyBase.ToString(frequencyFormat)
    End Function

    Public Overrides Function ToString() As String
        Return MyBase.ToString(PrefixFormat.Auto)
    End Function

End Class
End Namespace
