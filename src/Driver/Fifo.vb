' Moves typed blocks of data into and out of a board-side FIFO identified by _FifoNumber. For each
' element type, the shorter Get overloads fill in defaults (the current Count, a new array, start
' slot 0). They end in one full overload that checks the array range, compares count with Count,
' then calls the type-specific native read. Set overloads do the same against Free before the
' native write. Count, Free, Length and Exists query the board on every access, and nothing is
' cached between calls. The Integer overloads are aliases of the Int32 ones.
Imports System.Diagnostics.CodeAnalysis
Imports System.ComponentModel

Namespace Driver
''' <summary>
''' Wraps one numbered global data array on the board that is used as a FIFO. Every board call
''' reports a result code, and any nonzero code is raised as an AlreViaSystemException.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never), Browsable(False)> _
Public Class Fifo
#Region " Fields "
    ''' <summary>
    ''' Owner whose NativeMethods and Datas collection serve every call; the FIFO number also
    ''' indexes Datas, so DataType and IsFifo describe that same numbered array.
    ''' </summary>
    Private _AlreViaSystem As AlreViaSystem
    Private _FifoNumber As Integer
    ''' <summary>
    ''' Both limits are taken from Data, matching the fact that a FIFO number is also an index into
    ''' _AlreViaSystem.Datas.
    ''' </summary>
    Public Shared ReadOnly MaxIndexExtended As Integer = Data.MaxIndexExtended
    Public Shared ReadOnly MaxIndex As Integer = Data.MaxIndex
#End Region

#Region " Initialization "
    ''' <summary>
    ''' The index is stored unchecked; a bad number only surfaces when a board call or a Datas
    ''' lookup first uses it.
    ''' </summary>
    Friend Sub New(ByVal AlreViaSystem As AlreViaSystem, ByVal index As Integer)
        _AlreViaSystem = AlreViaSystem
        _FifoNumber = index
    End Sub
#End Region

#Region " Properties "
    <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
    Public ReadOnly Property Count() As Integer
        Get
            Dim ResultCode As Integer
            ' Number of elements currently held, read live from the board. The Get overloads read
            ' it both to default their count and to guard against reading more than is present.
            Dim fifoCount As Integer = _AlreViaSystem.NativeMethods.GetFifoCount( _
                  _FifoNumber, _
                  ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
            Return fifoCount
        End Get
    End Property

    <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
    Public ReadOnly Property Free() As Integer
        Get
            Dim ResultCode As Integer
            ' Room left for writing, taken from GetFifoEmpty; every full Set overload compares its
            ' count with this before writing.
            Dim freeCount As Integer = _AlreViaSystem.NativeMethods.GetFifoEmpty( _
                  _FifoNumber, _
                  ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
            Return freeCount
        End Get
    End Property

    <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations"), Browsable(False)> _
    Public ReadOnly Property DataType() As TypeCode
        Get
            ' Delegated to the Datas entry with the same number rather than asked of the FIFO
            ' routines.
            Return _AlreViaSystem.Datas(_FifoNumber).DataType
        End Get
    End Property

    <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations"), Browsable(False)> _
    Public ReadOnly Property Exists() As Boolean
        Get
            Dim ResultCode As Integer
            Dim length As Integer = _AlreViaSystem.NativeMethods.GetDataLength( _
              _FifoNumber, _
              ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
            ' A length of zero means no global array exists at this number. Unlike Length, this
            ' reports that case as False instead of throwing.
            Return length > 0
        End Get
    End Property

    <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
    Public ReadOnly Property Length() As Integer
        Get
            Dim ResultCode As Integer
            Dim dataLength As Integer = _AlreViaSystem.NativeMethods.GetDataLength( _
                  _FifoNumber, _
                  ResultCode)
            If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
            ' Zero is treated as a missing array and raised as an exception. Callers such as
            ' IsFull therefore fail on a FIFO that was never created instead of comparing against
            ' 0.
            If dataLength = 0 Then
                Throw New AlreViaSystemException(String.Format( _
                    "Global array Data_[{0}] (As Fifo) does not exist on AlreVia system.", _
                    _FifoNumber))
            Else
                Return dataLength
            End If
        End Get
    End Property
#End Region

#Region " Methods "
    Public Sub Clear()
        Dim ResultCode As Integer
        ' Emptying is left entirely to ClearFifo; nothing local needs resetting because the class
        ' caches no state.
        _AlreViaSystem.NativeMethods.ClearFifo( _
              _FifoNumber, _
              ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub

    Public Function IsFifo() As Boolean
        ' Delegates to the Datas entry, so whether this number holds a FIFO is decided there, not
        ' by this wrapper.
        Return _AlreViaSystem.Datas(_FifoNumber).IsFifo()
    End Function
#End Region

#Region " Methods for int8 data "
    Public Function GetAsInt8() As Byte()
        ' Reads everything currently held: Count is read here to size the array, and read again
        ' inside the full overload for its guard.
        Return GetAsInt8(Count)
    End Function

    Public Function GetAsInt8(ByVal count As Integer) As Byte()
        ' An array with upper bound count - 1 holds exactly count elements. A count of 0 gives a
        ' zero-length array, which still passes through the same checks.
        Dim pcArray(count - 1) As Byte
        GetAsInt8(count, pcArray, 0)
        Return pcArray
    End Function

    Public Function GetAsInt8(ByVal pcArray As Byte()) As Integer
        ' Fills pcArray from slot 0 with as many elements as the FIFO currently holds and returns
        ' that number. The array is checked against that count by CheckArrayParameters.
        Return GetAsInt8(pcArray, 0)
    End Function

    Public Sub GetAsInt8(ByVal count As Integer, _
                         ByVal pcArray As Byte())
        GetAsInt8(count, pcArray, 0)
    End Sub

    Public Function GetAsInt8(ByVal pcArray As Byte(), _
                              ByVal pcArrayIndex As Integer) As Integer
        ' The local Count hides the property inside this method, so Me.Count is required to reach
        ' the board; the value read here is the one returned.
        Dim Count As Integer = Me.Count
        GetAsInt8(Count, pcArray, pcArrayIndex)
        Return Count
    End Function

    Public Sub GetAsInt8(ByVal count As Integer, _
                         ByVal pcArray As Byte(), _
                         ByVal pcArrayIndex As Integer)
        ' The array range is checked before any board query. Then the requested count is compared
        ' with the live Count, so asking for 10 elements when Count reads 6 throws before the
        ' native call.
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        ' Because Count is re-read here, a FIFO that drained between the caller's earlier Count
        ' read and this one makes the parameterless overloads throw.
        If count > Me.Count Then
            Throw New AlreViaSystemException("Not enough elements in fifo.")
        End If
        Dim ResultCode As Integer
        ' Native argument order is array, start slot, FIFO number, count, result code; every typed
        ' Get and Set routine in this class uses it.
        _AlreViaSystem.NativeMethods.GetFifoInt8( _
                pcArray, _
                pcArrayIndex, _
                _FifoNumber, _
                count, _
                ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Methods for int16 data "
    Public Function GetAsInt16() As Short()
        Return GetAsInt16(Count)
    End Function

    Public Function GetAsInt16(ByVal count As Integer) As Short()
        ' Same allocation pattern as the Int8 path. Each typed overload calls its own native
        ' routine, so choosing the method picks the element type handed to the board.
        Dim pcArray(count - 1) As Short
        GetAsInt16(count, pcArray, 0)
        Return pcArray
    End Function

    Public Function GetAsInt16(ByVal pcArray As Short()) As Integer
        Return GetAsInt16(pcArray, 0)
    End Function

    Public Sub GetAsInt16(ByVal count As Integer, ByVal pcArray As Short())
        GetAsInt16(count, pcArray, 0)
    End Sub

    Public Function GetAsInt16(ByVal pcArray As Short(), _
                               ByVal pcArrayIndex As Integer) As Integer
        ' Me.Count again reaches past the local of the same name.
        Dim Count As Integer = Me.Count
        GetAsInt16(Count, pcArray, pcArrayIndex)
        Return Count
    End Function

    Public Sub GetAsInt16(ByVal count As Integer, _
                          ByVal pcArray As Short(), _
                          ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        ' Guard identical to the Int8 version: the requested count must not exceed the live Count.
        If count > Me.Count Then
            Throw New AlreViaSystemException("Not enough elements in fifo.")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.GetFifoInt16( _
                pcArray, _
                pcArrayIndex, _
                _FifoNumber, _
                count, _
                ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Methods for int32 data "
    Public Function GetAsInt32() As Integer()
        Return GetAsInt32(Count)
    End Function

    Public Function GetAsInt32(ByVal count As Integer) As Integer()
        Dim pcArray(count - 1) As Integer
        GetAsInt32(count, pcArray, 0)
        Return pcArray
    End Function

    Public Function GetAsInt32(ByVal pcArray As Integer()) As Integer
        Return GetAsInt32(pcArray, 0)
    End Function

    Public Sub GetAsInt32(ByVal count As Integer, _
                          ByVal pcArray As Integer())
        GetAsInt32(count, pcArray, 0)
    End Sub

    Public Function GetAsInt32(ByVal pcArray As Integer(), _
                               ByVal pcArrayIndex As Integer) As Integer
        ' Here the local is a lowercase count, but VB names are case-insensitive, so it still
        ' hides the property and Me.Count is needed.
        Dim count As Integer = Me.Count
        GetAsInt32(count, pcArray, pcArrayIndex)
        Return count
    End Function

    Public Sub GetAsInt32(ByVal count As Integer, _
                          ByVal pcArray As Integer(), _
                          ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Count Then
            Throw New AlreViaSystemException("Not enough elements in fifo.")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.GetFifoInt32( _
                pcArray, _
                pcArrayIndex, _
                _FifoNumber, _
                count, _
                ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub

    ''' <summary>
    ''' The GetAsInteger overloads add no behaviour; each forwards its arguments unchanged to the
    ''' matching GetAsInt32 overload.
    ''' </summary>
    Public Function GetAsInteger() As Integer()
        Return GetAsInt32()
    End Function

    Public Function GetAsInteger(ByVal count As Integer) As Integer()
        Return GetAsInt32(count)
    End Function

    Public Function GetAsInteger(ByVal pcArray As Integer()) As Integer
        Return GetAsInt32(pcArray)
    End Function

    Public Sub GetAsInteger(ByVal count As Integer, _
                          ByVal pcArray As Integer())
        GetAsInt32(count, pcArray)
    End Sub

    Public Function GetAsInteger(ByVal pcArray As Integer(), _
                               ByVal pcArrayIndex As Integer) As Integer
        Return GetAsInt32(pcArray, pcArrayIndex)
    End Function

    Public Sub GetAsInteger(ByVal count As Integer, _
                          ByVal pcArray As Integer(), _
                          ByVal pcArrayIndex As Integer)
        GetAsInt32(count, pcArray, pcArrayIndex)
    End Sub
#End Region

#Region " Methods for int64 data "
    Public Function GetAsInt64() As Long()
        Return GetAsInt64(Count)
    End Function

    Public Function GetAsInt64(ByVal count As Integer) As Long()
        Dim pcArray(count - 1) As Long
        GetAsInt64(count, pcArray, 0)
        Return pcArray
    End Function

    Public Function GetAsInt64(ByVal pcArray As Long()) As Integer
        Return GetAsInt64(pcArray, 0)
    End Function

    Public Sub GetAsInt64(ByVal count As Integer, ByVal pcArray As Long())
        GetAsInt64(count, pcArray, 0)
    End Sub

    Public Function GetAsInt64(ByVal pcArray As Long(), _
                               ByVal pcArrayIndex As Integer) As Integer
        Dim count As Integer = Me.Count
        GetAsInt64(count, pcArray, pcArrayIndex)
        Return count
    End Function

    Public Sub GetAsInt64(ByVal count As Integer, _
                          ByVal pcArray As Long(), _
                          ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        ' Reads through GetFifoInt64 into a Long array; the count and range checks mirror those of
        ' the narrower types.
        If count > Me.Count Then
            Throw New AlreViaSystemException("Not enough elements in fifo.")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.GetFifoInt64( _
                pcArray, _
                pcArrayIndex, _
                _FifoNumber, _
                count, _
                ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Methods for float/single data "
    Public Function GetAsSingle() As Single()
        Return GetAsSingle(Count)
    End Function

    Public Function GetAsSingle(ByVal count As Integer) As Single()
        Dim pcArray(count - 1) As Single
        GetAsSingle(count, pcArray, 0)
        Return pcArray
    End Function

    ''' <summary>
    ''' Returns the number of elements read, typed as Single by this overload's declaration; 6
    ''' elements come back as 6.0.
    ''' </summary>
    Public Function GetAsSingle(ByVal pcArray As Single()) As Single
        Return GetAsSingle(pcArray, 0)
    End Function

    Public Sub GetAsSingle(ByVal count As Integer, ByVal pcArray As Single())
        GetAsSingle(count, pcArray, 0)
    End Sub

    Public Function GetAsSingle(ByVal pcArray As Single(), _
                                ByVal pcArrayIndex As Integer) As Single
        Dim count As Integer = Me.Count
        GetAsSingle(count, pcArray, pcArrayIndex)
        ' The Integer count widens to Single implicitly, which is exact for counts up to
        ' 16,777,216.
        Return count
    End Function

    Public Sub GetAsSingle(ByVal count As Integer, _
                           ByVal pcArray As Single(), _
                           ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Count Then
            Throw New AlreViaSystemException("Not enough elements in fifo.")
        End If
        Dim ResultCode As Integer
        ' Single elements go through GetFifoSingle with the same argument order as the integer
        ' routines.
        _AlreViaSystem.NativeMethods.GetFifoSingle( _
                pcArray, _
                pcArrayIndex, _
                _FifoNumber, _
                count, _
                ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Methods for double data "
    Public Function GetAsDouble() As Double()
        Return GetAsDouble(Count)
    End Function

    Public Function GetAsDouble(ByVal count As Integer) As Double()
        Dim pcArray(count - 1) As Double
        GetAsDouble(count, pcArray, 0)
        Return pcArray
    End Function

    ''' <summary>
    ''' As with the Single path, the element count read comes back typed as Double.
    ''' </summary>
    Public Function GetAsDouble(ByVal pcArray As Double()) As Double
        Return GetAsDouble(pcArray, 0)
    End Function

    Public Sub GetAsDouble(ByVal count As Integer, ByVal pcArray As Double())
        GetAsDouble(count, pcArray, 0)
    End Sub

    Public Function GetAsDouble(ByVal pcArray As Double(), _
                                ByVal pcArrayIndex As Integer) As Double
        Dim count As Integer = Me.Count
        GetAsDouble(count, pcArray, pcArrayIndex)
        ' The Integer count widens to Double, exact for every Integer value.
        Return count
    End Function

    Public Sub GetAsDouble(ByVal count As Integer, _
                           ByVal pcArray As Double(), _
                           ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Count Then
            Throw New AlreViaSystemException("Not enough elements in fifo.")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.GetFifoDouble( _
                pcArray, _
                pcArrayIndex, _
                _FifoNumber, _
                count, _
                ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Set methods for int8 data "
    Public Sub SetAsInt8(ByVal value As Byte)
        ' A single value is wrapped in a one-element array, so it goes through the same checks and
        ' native write as a block.
        SetAsInt8(1, New Byte() {value})
    End Sub

    Public Sub SetAsInt8(ByVal pcArray As Byte())
        ' Writes the whole array from slot 0, taking count from pcArray.Length; a Nothing array
        ' raises NullReferenceException before any check.
        SetAsInt8(pcArray.Length, pcArray, 0)
    End Sub

    Public Sub SetAsInt8(ByVal count As Integer, ByVal pcArray As Byte())
        SetAsInt8(count, pcArray, 0)
    End Sub

    Public Sub SetAsInt8(ByVal count As Integer, _
                         ByVal pcArray As Byte(), _
                         ByVal pcArrayIndex As Integer)
        ' After the range check, count is compared with Free. Writing 8 elements when Free reads 5
        ' throws before anything reaches the board, so this wrapper never sends part of a block.
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Free Then
            Throw New AlreViaSystemException("Not enough free elements in fifo")
        End If
        Dim ResultCode As Integer
        ' Takes count elements from pcArray, starting at pcArrayIndex, and writes them to the FIFO
        ' numbered _FifoNumber.
        _AlreViaSystem.NativeMethods.SetFifoInt8( _
            pcArray, _
            pcArrayIndex, _
            _FifoNumber, _
            count, _
            ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Set methods for int16 data "
    Public Sub SetAsInt16(ByVal value As Short)
        SetAsInt16(1, New Short() {value})
    End Sub

    Public Sub SetAsInt16(ByVal pcArray As Short())
        SetAsInt16(pcArray.Length, pcArray, 0)
    End Sub

    Public Sub SetAsInt16(ByVal count As Integer, ByVal pcArray As Short())
        SetAsInt16(count, pcArray, 0)
    End Sub

    Public Sub SetAsInt16(ByVal count As Integer, _
                         ByVal pcArray As Short(), _
                         ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Free Then
            Throw New AlreViaSystemException("Not enough free elements in fifo")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.SetFifoInt16( _
            pcArray, _
            pcArrayIndex, _
            _FifoNumber, _
            count, _
            ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Set methods for int32 data "
    Public Sub SetAsInt32(ByVal value As Integer)
        SetAsInt32(1, New Integer() {value})
    End Sub

    Public Sub SetAsInt32(ByVal pcArray As Integer())
        SetAsInt32(pcArray.Length, pcArray, 0)
    End Sub

    Public Sub SetAsInt32(ByVal count As Integer, _
                          ByVal pcArray As Integer())
        SetAsInt32(count, pcArray, 0)
    End Sub

    Public Sub SetAsInt32(ByVal count As Integer, _
                          ByVal pcArray As Integer(), _
                          ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Free Then
            Throw New AlreViaSystemException("Not enough free elements in fifo")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.SetFifoInt32( _
            pcArray, _
            pcArrayIndex, _
            _FifoNumber, _
            count, _
            ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub

    ''' <summary>
    ''' The SetAsInteger overloads forward unchanged to SetAsInt32.
    ''' </summary>
    Public Sub SetAsInteger(ByVal value As Integer)
        SetAsInt32(value)
    End Sub

    Public Sub SetAsInteger(ByVal pcArray As Integer())
        SetAsInt32(pcArray)
    End Sub

    Public Sub SetAsInteger(ByVal count As Integer, _
                          ByVal pcArray As Integer())
        SetAsInt32(count, pcArray)
    End Sub

    Public Sub SetAsInteger(ByVal count As Integer, _
                            ByVal pcArray As Integer(), _
                            ByVal pcArrayIndex As Integer)
        SetAsInt32(count, pcArray, pcArrayIndex)
    End Sub
#End Region

#Region " Set methods for int64 data "
    Public Sub SetAsInt64(ByVal value As Long)
        SetAsInt64(1, New Long() {value})
    End Sub

    Public Sub SetAsInt64(ByVal pcArray As Long())
        SetAsInt64(pcArray.Length, pcArray, 0)
    End Sub

    Public Sub SetAsInt64(ByVal count As Integer, _
                         ByVal pcArray As Long())
        SetAsInt64(count, pcArray, 0)
    End Sub

    Public Sub SetAsInt64(ByVal count As Integer, _
                         ByVal pcArray As Long(), _
                         ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Free Then
            Throw New AlreViaSystemException("Not enough free elements in fifo")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.SetFifoInt64( _
            pcArray, _
            pcArrayIndex, _
            _FifoNumber, _
            count, _
            ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Set methods for single data "
    Public Sub SetAsSingle(ByVal value As Single)
        SetAsSingle(1, New Single() {value})
    End Sub

    Public Sub SetAsSingle(ByVal pcArray As Single())
        SetAsSingle(pcArray.Length, pcArray, 0)
    End Sub

    Public Sub SetAsSingle(ByVal count As Integer, ByVal pcArray As Single())
        SetAsSingle(count, pcArray, 0)
    End Sub

    Public Sub SetAsSingle(ByVal count As Integer, _
                           ByVal pcArray As Single(), _
                           ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Free Then
            Throw New AlreViaSystemException("Not enough free elements in fifo.")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.SetFifoSingle( _
            pcArray, _
            pcArrayIndex, _
            _FifoNumber, _
            count, _
            ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " Set methods for double data "
    Public Sub SetAsDouble(ByVal value As Double)
        ' Double values go through SetFifoDouble. The single-value form still builds a one-element
        ' array and runs the full overload.
        SetAsDouble(1, New Double() {value})
    End Sub

    Public Sub SetAsDouble(ByVal pcArray As Double())
        SetAsDouble(pcArray.Length, pcArray, 0)
    End Sub

    Public Sub SetAsDouble(ByVal count As Integer, ByVal pcArray As Double())
        SetAsDouble(count, pcArray, 0)
    End Sub

    Public Sub SetAsDouble(ByVal count As Integer, _
                           ByVal pcArray As Double(), _
                           ByVal pcArrayIndex As Integer)
        Dim ex As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
        If ex IsNot Nothing Then Throw ex
        If count > Me.Free Then
            Throw New AlreViaSystemException("Not enough free elements in fifo.")
        End If
        Dim ResultCode As Integer
        _AlreViaSystem.NativeMethods.SetFifoDouble( _
            pcArray, _
            pcArrayIndex, _
            _FifoNumber, _
            count, _
            ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

#Region " IsEmpty, IsFull "
    ''' <summary>
    ''' Uses the live Count, so one board query decides the result.
    ''' </summary>
    Public Function IsEmpty() As Boolean
        Return Count = 0
    End Function

    ''' <summary>
    ''' Compares the array's Length with the live Count in two separate board calls. Length throws
    ''' if no array exists at this number, so IsFull cannot report False for a missing FIFO.
    ''' </summary>
    Public Function IsFull() As Boolean
        Return Length = Count
    End Function
#End Region

#Region " Create "
    ''' <summary>
    ''' Hidden from the editor and designer; this is the only member of the class that allocates
    ''' board storage rather than using existing storage.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False)> _
    Public Sub Create(ByVal dataType As TypeCode, ByVal size As Integer, ByVal location As Data.CreateDataLocation)
        Dim ResultCode As Integer
        ' Asks CreateData for size + 1 elements, so a size of 100 requests 101. The constant 1 is
        ' passed as the second argument, and both location and the mapped AlreVia type code are
        ' converted to Integer.
        _AlreViaSystem.NativeMethods.CreateData(_FifoNumber, 1, size + 1, CType(location, Integer), CType(DataTypes.TypeCodeToAlreViaType(dataType), Integer), ResultCode)
        If ResultCode <> 0 Then Throw New AlreViaSystemException(ResultCode)
    End Sub
#End Region

End Class
End Namespace
