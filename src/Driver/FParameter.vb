' Wraps one numbered floating-point parameter of an AlreVia system as a property-style object.
' Each read or write first validates the stored parameter number with Tools.CheckParameterNumber.
' It then calls the matching single- or double-precision native routine and raises any nonzero
' result code as an AlreViaSystemException. Value is an alias for the single-precision path.
Namespace Driver
Public Class FParameter
    ''' <summary>
    ''' Owner whose NativeMethods carry every board access; the instance caches no value, so each
    ''' read goes back to the board.
    ''' </summary>
    Private _alreviaSystem As AlreViaSystem
    Private _parameterNumber As Integer
    ''' <summary>
    ''' Copied from Parameter.MaxIndex when the type initializes; FParameterList uses it as the
    ''' count for whole-range reads.
    ''' </summary>
    Public Shared ReadOnly MaxIndex As Integer = Parameter.MaxIndex

    Friend Sub New(ByVal alreviaSystem As AlreViaSystem, ByVal parameterNumber As Integer)
        _alreviaSystem = alreviaSystem
        _parameterNumber = parameterNumber
    End Sub

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
    Public Property Value() As Single
        Get
            ' Delegates to ValueAsSingle, so reads through Value use the single-precision native
            ' getter, not the double one.
            Return ValueAsSingle
        End Get
        Set(ByVal value As Single)
            ValueAsSingle = value
        End Set
    End Property

    Public Property ValueAsDouble() As Double
        Get
            ' The number is rechecked on every access rather than once in the constructor, so an
            ' out-of-range instance fails only when it is used.
            Dim ex As Exception = Tools.CheckParameterNumber(_parameterNumber)
            If ex IsNot Nothing Then Throw ex
            Dim ResultCode As Integer
            Dim value As Double = _alreviaSystem.NativeMethods.GetFParDouble(_parameterNumber, ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
            Return value
        End Get
        Set(ByVal value As Double)
            Dim ResultCode As Integer = 0
            Dim ex As Exception = Tools.CheckParameterNumber(_parameterNumber)
            If ex IsNot Nothing Then Throw ex
            _alreviaSystem.NativeMethods.SetFParDouble(_parameterNumber, value, ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
        End Set
    End Property

    Public Property ValueAsSingle() As Single
        Get
            Dim ex As Exception = Tools.CheckParameterNumber(_parameterNumber)
            If ex IsNot Nothing Then Throw ex
            Dim ResultCode As Integer
            Dim value As Single = _alreviaSystem.NativeMethods.GetFPar(_parameterNumber, ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
            Return value
        End Get
        Set(ByVal value As Single)
            Dim ResultCode As Integer = 0
            Dim ex As Exception = Tools.CheckParameterNumber(_parameterNumber)
            If ex IsNot Nothing Then Throw ex
            _alreviaSystem.NativeMethods.SetFPar(_parameterNumber, value, ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
        End Set
    End Property
End Class
End Namespace
