' Reads blocks of consecutive floating-point parameters into arrays with one native call per
' block. Every GetAsArray overload forwards to GetAsArraySingle. GetAsArraySingle and
' GetAsArrayDouble each end in a Sub that validates the start number, the range and the target
' array, then calls GetFParAll or GetFParAllDouble. Overloads that allocate their own array size
' it from count plus the numeric value of firstArrayIndex, and pass that value as the first slot
' to fill. Any nonzero result code becomes an AlreViaSystemException.
Imports System.Diagnostics.CodeAnalysis
Imports System.ComponentModel
Namespace Driver
Public Class FParameterList
    Inherits OneBasedList(Of FParameter)
#Region " Fields "
    ''' <summary>
    ''' Source of NativeMethods for every bulk read; the list keeps no parameter values of its own.
    ''' </summary>
    Private _AlreViaSystem As AlreViaSystem
#End Region

#Region " Initialization "
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Friend Sub New(ByVal alreviaSystem As AlreViaSystem)
        _AlreViaSystem = alreviaSystem
    End Sub
#End Region

#Region " Methods "
    Public Function GetAsArray() As Single()
        ' Start 1 with count FParameter.MaxIndex covers parameters 1 through MaxIndex, written
        ' into a zero-based array.
        Return GetAsArraySingle(1, FParameter.MaxIndex, FirstArrayIndex.Zero)
    End Function

    Public Function GetAsArray(ByVal firstArrayIndex As FirstArrayIndex) As Single()
        ' The enum is checked here before forwarding, and the three-argument overload checks it
        ' again.
        Dim ex As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
        If ex IsNot Nothing Then Throw ex
        Return GetAsArraySingle(1, FParameter.MaxIndex, firstArrayIndex)
    End Function

    Public Function GetAsArray(ByVal startParameter As Integer, ByVal count As Integer) As Single()
        Return GetAsArraySingle(startParameter, count, FirstArrayIndex.Zero)
    End Function

    Public Function GetAsArray(ByVal startParameter As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Single()
        Return GetAsArraySingle(startParameter, count, firstArrayIndex)
    End Function

    Public Sub GetAsArray(ByVal startParameter As Integer, _
                          ByVal count As Integer, _
                          ByVal pcArray As Single(), _
                          ByVal pcArrayIndex As Integer)
        GetAsArraySingle(startParameter, count, pcArray, pcArrayIndex)
    End Sub
#End Region

#Region " GetAsArraySingle "
    Public Function GetAsArraySingle() As Single()
        Return GetAsArraySingle(1, FParameter.MaxIndex, FirstArrayIndex.Zero)
    End Function

    Public Function GetAsArraySingle(ByVal firstArrayIndex As FirstArrayIndex) As Single()
        Dim ex As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
        If ex IsNot Nothing Then Throw ex
        Return GetAsArraySingle(1, FParameter.MaxIndex, firstArrayIndex)
    End Function

    Public Function GetAsArraySingle(ByVal startParameter As Integer, ByVal count As Integer) As Single()
        Return GetAsArraySingle(startParameter, count, FirstArrayIndex.Zero)
    End Function

    Public Function GetAsArraySingle(ByVal startParameter As Integer, _
                                     ByVal count As Integer, _
                                     ByVal firstArrayIndex As FirstArrayIndex) As Single()
        ' Validated before the allocation below because the enum's numeric value feeds directly
        ' into the array bound.
        Dim ex As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
        If ex IsNot Nothing Then Throw ex
        ' Upper bound count - 1 + firstArrayIndex gives count + firstArrayIndex elements. For
        ' count 3 and a firstArrayIndex whose value is 1, the bound is 3, giving four slots: slot
        ' 0 stays zero and the parameters fill slots 1 to 3.
        Dim pcArray(count - 1 + firstArrayIndex) As Single
        ' The enum value doubles as pcArrayIndex, telling the native call which array slot to
        ' start writing at.
        GetAsArraySingle(startParameter, count, pcArray, firstArrayIndex)
        Return pcArray
    End Function

    Public Sub GetAsArraySingle(ByVal startParameter As Integer, _
                                ByVal count As Integer, _
                                ByVal pcArray As Single(), _
                                ByVal pcArrayIndex As Integer)
        ' Checks run in a fixed order: the start number, then whether start plus count stays
        ' within the parameter range, then whether count elements fit in pcArray from
        ' pcArrayIndex. The first failing check's exception is thrown and no native call is made.
        ' Reading pcArray.Length raises NullReferenceException first if pcArray is Nothing.
        Dim ex As Exception = Tools.CheckParameterNumber(startParameter)
        If ex IsNot Nothing Then Throw ex
        ex = Tools.CheckParameterLimit(startParameter, count)
        If ex IsNot Nothing Then Throw ex
        ex = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        Dim ResultCode As Integer
        ' Fills pcArray in place from pcArrayIndex, so a caller can read into part of a larger
        ' buffer it owns.
        _AlreViaSystem.NativeMethods.GetFParAll( _
            startParameter, _
            count, _
            pcArray, _
            pcArrayIndex, _
            ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " GetAsArrayDouble "
    Public Function GetAsArrayDouble() As Double()
        Return GetAsArrayDouble(1, FParameter.MaxIndex, FirstArrayIndex.Zero)
    End Function

    Public Function GetAsArrayDouble(ByVal firstArrayIndex As FirstArrayIndex) As Double()
        Dim ex As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
        If ex IsNot Nothing Then Throw ex
        Return GetAsArrayDouble(1, FParameter.MaxIndex, firstArrayIndex)
    End Function

    Public Function GetAsArrayDouble(ByVal startParameter As Integer, ByVal count As Integer) As Double()
        Return GetAsArrayDouble(startParameter, count, FirstArrayIndex.Zero)
    End Function

    Public Function GetAsArrayDouble(ByVal startParameter As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Double()
        Dim ex As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
        If ex IsNot Nothing Then Throw ex
        ' Sized the same way as the single-precision version: count + firstArrayIndex elements,
        ' with data starting at the enum's numeric value.
        Dim pcArray(count - 1 + firstArrayIndex) As Double
        GetAsArrayDouble(startParameter, count, pcArray, firstArrayIndex)
        Return pcArray
    End Function

    Public Sub GetAsArrayDouble(ByVal startParameter As Integer, _
                                ByVal count As Integer, _
                                ByVal pcArray As Double(), _
                                ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckParameterNumber(startParameter)
        If ex IsNot Nothing Then Throw ex
        ex = Tools.CheckParameterLimit(startParameter, count)
        If ex IsNot Nothing Then Throw ex
        ex = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        Dim ResultCode As Integer
        ' Same validation sequence as GetAsArraySingle, but a Double array is filled through the
        ' double-precision native routine.
        _AlreViaSystem.NativeMethods.GetFParAllDouble( _
          startParameter, _
          count, _
          pcArray, _
          pcArrayIndex, _
          ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

End Class
End Namespace
