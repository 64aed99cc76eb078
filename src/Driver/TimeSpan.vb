' Holds a duration as a whole number of timer ticks plus the tick rate, converts it to a
' System.TimeSpan, and formats it in a chosen or automatically picked unit. ProcessDelay adds
' access to the raw tick count and keeps the older format enum working by casting it.
' ProcessorTickLength fixes the count at one tick, so its text is the length of a single tick.
' Both subclasses format through the base ToString overloads.
Imports System.ComponentModel

Namespace Driver
Public Class TimeSpan
    ''' <summary>
    ''' Tick count and tick rate together define the duration: ticks divided by ticks per second
    ''' gives seconds.
    ''' </summary>
    Private _TimerTicksPerSecond As Integer

    Private _TimerTicks As Integer
    Public Enum PrefixFormat
        Auto
        Seconds
        Milliseconds
        Microseconds
        Nanoseconds
        TimerTicks
    End Enum
    ''' <summary>
    ''' Defaults to one tick at one tick per second, a duration of one second.
    ''' </summary>
    Sub New()
        _TimerTicks = 1
        _TimerTicksPerSecond = 1
    End Sub

    Sub New(ByVal timerTicks As Integer, ByVal timerTicksPerSecond As Integer)
        _TimerTicks = timerTicks
        _TimerTicksPerSecond = timerTicksPerSecond
    End Sub
    Public ReadOnly Property TimeSpan() As System.TimeSpan
        Get
            ' System.TimeSpan counts 100 ns units, 10^7 per second; e.g. 40000 ticks at 1000000
            ' per second give 400000 units, which is 40 ms. The / yields a Double that CLng
            ' rounds, and a zero tick rate makes that conversion throw OverflowException.
            Return New System.TimeSpan(CLng(_TimerTicks * 10000000L / _TimerTicksPerSecond))
        End Get
    End Property

    Public Overloads Function ToString(ByVal delayFormat As PrefixFormat, ByVal stringFormat As String) As String
        Dim delayNs As Double = 1000000000.0 * _TimerTicks / _TimerTicksPerSecond
        Dim formatPrefix As String


        ' Auto picks the largest unit that keeps the value at least 1 and re-enters with it; e.g.
        ' 4E7 ns is below 1E9 but not below 1E6, so it prints as 40 ms.
        Select Case delayFormat
            Case PrefixFormat.Auto
                If delayNs < 1000.0 Then
                    Return ToString(PrefixFormat.Nanoseconds, stringFormat)
                ElseIf delayNs < 1000000.0 Then
                    Return ToString(PrefixFormat.Microseconds, stringFormat)
                ElseIf delayNs < 1000000000.0 Then
                    Return ToString(PrefixFormat.Milliseconds, stringFormat)
                Else
                    Return ToString(PrefixFormat.Seconds, stringFormat)
                End If
            Case PrefixFormat.Microseconds
                formatPrefix = " µs"
                delayNs /= 1000.0
            Case PrefixFormat.Milliseconds
                formatPrefix = " ms"
                delayNs /= 1000000.0
            Case PrefixFormat.Nanoseconds
                formatPrefix = " ns"
            Case PrefixFormat.Seconds
                formatPrefix = " s"
                delayNs /= 1000000000.0
            ' The tick format and any unknown format value print the raw tick count with no unit
            ' suffix.
            Case PrefixFormat.TimerTicks
                Return Tools.NumberToString(_TimerTicks, stringFormat)
            Case Else
                Return Tools.NumberToString(_TimerTicks, stringFormat)
        End Select
        ' Formatting goes through the current culture, so the decimal separator follows the user's
        ' settings.
        Return Tools.NumberToString(delayNs, stringFormat) & formatPrefix
    End Function

    Public Overloads Function ToString(ByVal delayFormat As PrefixFormat) As String
        Return ToString(delayFormat, "G")
    End Function
End Class
<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
<Browsable(False)> _
Public Class ProcessDelay
    Inherits TimeSpan

    Private _TimerTicksPerSecond As Integer

    ''' <summary>
    ''' Own copy of the tick count, because the base class keeps its count private; TimerTicks reads
    ''' this copy.
    ''' </summary>
    Private _TimerTicks As Integer

    Sub New(ByVal timerTicks As Integer, ByVal timerTicksPerSecond As Integer)
        MyBase.New(timerTicks, timerTicksPerSecond)
        _TimerTicks = timerTicks
    End Sub

    Public ReadOnly Property TimerTicks() As Integer
        Get
            Return _TimerTicks
        End Get
    End Property

    Public Shadows ReadOnly Property TimeSpan() As System.TimeSpan
        Get
            Return MyBase.TimeSpan
        End Get
    End Property

    <System.Obsolete("Please use ToString(TimeSpan.PrefixFormat) instead.")>
    Public Overloads Function ToString(ByVal format As ProcessDelayFormat) As String
        ' The cast maps by number; both enums list the same six names in the same order, so each
        ' old value lands on its namesake.
        Return MyBase.ToString(CType(format, TimeSpan.PrefixFormat))
    End Function
    Public Overloads Function ToString(ByVal format As TimeSpan.PrefixFormat) As String
        Return MyBase.ToString(format)
    End Function

    ''' <summary>
    ''' Overrides Object.ToString, so any plain ToString call on a delay yields the Auto text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ToString(PrefixFormat.Auto)
    End Function
End Class

<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
<Browsable(False)> _
Public Class ProcessorTickLength
    Inherits TimeSpan

    ''' <summary>
    ''' One tick at the given rate; e.g. 300000 ticks per second gives about 3333 ns, which Auto
    ''' shows in µs.
    ''' </summary>
    Friend Sub New(ByVal timerTicksPerSecond As Integer)
        MyBase.New(1, timerTicksPerSecond)
    End Sub

    Public Overloads Function ToString(ByVal format As TimeSpan.PrefixFormat) As String
        Return MyBase.ToString(format)
    End Function
    Public Overrides Function ToString() As String
        Return ToString(PrefixFormat.Auto)
    End Function
End Class
End Namespace
