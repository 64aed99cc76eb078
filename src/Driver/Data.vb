Option Explicit On
Option Strict On

Namespace Driver

    ''' <summary>
    ''' Each instance stands for one numbered global array on one AlreVia system. All reads and
    ''' writes go through that system's native methods, and no item values are kept on the PC side.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1724:TypeNamesShouldNotMatchNamespaces")> _
    Public Class Data

        Private _AlreViaSystem As AlreViaSystem
        Private _dataNumber As Integer

        Public Shared ReadOnly MaxIndexExtended As Integer = 255
        Public Shared ReadOnly MaxIndex As Integer = 200

        ''' <summary>
        ''' Friend, so only code in this assembly creates instances. The system and the number are
        ''' set only here and never change, so one object always refers to the same global array.
        ''' </summary>
        Friend Sub New(ByVal AlreViaSystem As AlreViaSystem, ByVal dataNumber As Integer)
            Me._AlreViaSystem = AlreViaSystem
            Me._dataNumber = dataNumber
        End Sub

        ''' <summary>
        ''' Fixed when the object is constructed.
        ''' </summary>
        Public ReadOnly Property DataNumber() As Integer
            Get
                Return Me._dataNumber
            End Get
        End Property

        ''' <summary>
        ''' The getter can throw, hence the CA1065 suppression. Browsable(False) keeps the designer
        ''' property grid from reading it.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property DataType() As System.TypeCode
            Get
                Dim lastError As Integer
                ' Each read is a fresh native call. The driver's own type is mapped to a TypeCode
                ' by DataTypes.AlreViaTypeToTypeCode.
                Dim alreviaType As DataTypes.AlreViaType = Me._AlreViaSystem.NativeMethods.GetDataType(Me._dataNumber, lastError)
                ' Any nonzero lastError is a driver failure and becomes a AlreViaSystemException
                ' carrying that code; 0 is success. Every native call in this class follows this
                ' pattern.
                If lastError <> 0 Then
                    Throw New AlreViaSystemException(lastError)
                End If

                Return DataTypes.AlreViaTypeToTypeCode(alreviaType)
            End Get
        End Property

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Exists() As Boolean
            Get
                Dim lastError As Integer
                Dim result As Integer

                result = Me._AlreViaSystem.NativeMethods.GetDataLength(Me._dataNumber, lastError)
                If lastError <> 0 Then
                    Throw New AlreViaSystemException(lastError)
                End If

                ' A missing array reports length 0 and gives False without an exception. Only
                ' driver errors throw here.
                Return result > 0
            End Get
        End Property

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
        Public ReadOnly Property Length() As Integer
            Get
                Dim lastError As Integer
                Dim result As Integer

                result = Me._AlreViaSystem.NativeMethods.GetDataLength(Me._dataNumber, lastError)
                If lastError <> 0 Then
                    Throw New AlreViaSystemException(lastError)
                End If

                ' A length of 0 means the global array is not there. Unlike Exists, this property
                ' throws in that case, so every range check built on Length also fails for a
                ' missing array.
                If result = 0 Then
                    Throw New AlreViaSystemException( _
                        String.Format( _
                            "Global array Data[{0}] does not exist on AlreVia system", _
                            Me._dataNumber))
                End If

                Return result
            End Get
        End Property

        ' length in 8bit units (for CHAR)
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property StringLength() As Integer
            Get
                Dim lastError As Integer
                Dim result As Integer

                result = Me._AlreViaSystem.NativeMethods.GetDataStringLength(Me._dataNumber, lastError)
                If lastError <> 0 Then
                    Throw New AlreViaSystemException(lastError)
                End If

                ' Returned exactly as the driver gives it, including a negative value, which
                ' GetAsString treats as "not a string or not initialized".
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Every call queries the driver. Nothing is remembered between calls.
        ''' </summary>
        Public Function IsFifo() As Boolean
            Dim lastError As Integer

            Dim result As Boolean = Me._AlreViaSystem.NativeMethods.IsDataFifo(Me._dataNumber, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If

            Return result
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Byte
        ''' (C type 'unsigned char'). If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Byte, and exception will be thrown.
        ''' The array starts an index zero.
        ''' </summary>
        ''' <returns>An array of type Byte.</returns>
        Public Function GetAsInt8() As Byte()
            ' The whole global array from item 1, stored from element 0.
            Return GetAsInt8(FirstArrayIndex.Zero)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Byte
        ''' (C type 'unsigned char'). If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Byte, and exception will be thrown.
        ''' </summary>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Byte.</returns>
        Public Function GetAsInt8(ByVal firstArrayIndex As FirstArrayIndex) As Byte()
            ' Starts at AlreVia item 1, the first item, and reads to the end of the global array.
            Return GetAsInt8(1, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Byte
        ''' (C type 'unsigned char'). If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Byte, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Byte.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt8(ByVal AlreViaIndex As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Byte()
            ' Tip: find out length of global array on AlreVia.
            Dim count As Integer = Me.Length - AlreViaIndex + 1

            ' count covers every item from AlreViaIndex to the last one. Example: Length 10 and
            ' AlreViaIndex 4 give count 7, which is items 4 to 10. Length is read here and again
            ' in CheckParameters, and each read is a separate native call.
            Return GetAsInt8(AlreViaIndex, count, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Byte
        ''' (C type 'unsigned char'). If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Byte, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Byte.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt8(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Byte()
            ' Check range.
            Dim exception As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
            ' The offset is checked before it is used to size the array, so an undefined enum
            ' value cannot shape the result.
            If exception IsNot Nothing Then
                Throw exception
            End If

            ' VB takes the upper bound here, so the array has count + offset elements, and the
            ' leading offset elements stay 0. Example: count 7 with offset 1 gives bounds 0 to 7,
            ' with the data in elements 1 to 7.
            Dim result(count - 1 + CInt(firstArrayIndex)) As Byte
            GetAsInt8(AlreViaIndex, count, result, CInt(firstArrayIndex))

            Return result
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Byte. 
        ''' (C type 'unsigned char'). If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Byte, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt8(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Byte)
            ' Items are stored from element 0 of pcArray.
            GetAsInt8(AlreViaIndex, count, pcArray, 0)
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Byte 
        ''' (C type 'unsigned char'). If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Byte, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        ''' <param name="pcArrayIndex">First index in array pcArray.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt8(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Byte, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            ' Nothing is transferred unless both ranges fit.
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            ' Items are written into pcArray in place, from pcArrayIndex on. The conversion to
            ' Byte is done by the driver, and a value out of range comes back as a nonzero
            ' lastError.
            Me._AlreViaSystem.NativeMethods.GetDataInt8(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub


        ''' <summary>
        ''' The contents of the global array is converted into an array of Int16. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int16, and exception will be thrown.
        ''' The array starts an index zero.
        ''' </summary>
        ''' <returns>An array of type Int16.</returns>
        Public Function GetAsInt16() As Int16()
            Return GetAsInt16(FirstArrayIndex.Zero)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int16 .
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int16, and exception will be thrown.
        ''' </summary>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int16.</returns>
        Public Function GetAsInt16(ByVal firstArrayIndex As FirstArrayIndex) As Int16()
            Return GetAsInt16(1, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int16.
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int16, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int16.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt16(ByVal AlreViaIndex As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int16()
            ' Tip: find out length of global array on AlreVia.
            Dim count As Integer = Me.Length - AlreViaIndex + 1

            ' Same count rule as GetAsInt8: Length - AlreViaIndex + 1.
            Return GetAsInt16(AlreViaIndex, count, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int16.
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int16, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int16.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt16(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int16()
            ' Check range.
            Dim exception As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
            If exception IsNot Nothing Then
                Throw exception
            End If

            ' count + offset elements; the leading offset elements stay 0.
            Dim result(count - 1 + CInt(firstArrayIndex)) As Int16
            GetAsInt16(AlreViaIndex, count, result, CInt(firstArrayIndex))

            Return result
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int16. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int16, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt16(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int16)
            GetAsInt16(AlreViaIndex, count, pcArray, 0)
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int16. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int16, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        ''' <param name="pcArrayIndex">First index in array pcArray.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt16(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int16, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            ' The conversion to Int16 is done by the driver, and range errors come back through
            ' lastError.
            Me._AlreViaSystem.NativeMethods.GetDataInt16(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int32. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int32, and exception will be thrown.
        ''' The array starts an index zero.
        ''' </summary>
        ''' <returns>An array of type Int32.</returns>
        Public Function GetAsInt32() As Int32()
            Return GetAsInt32(FirstArrayIndex.Zero)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int32 .
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int32, and exception will be thrown.
        ''' </summary>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int32.</returns>
        Public Function GetAsInt32(ByVal firstArrayIndex As FirstArrayIndex) As Int32()
            Return GetAsInt32(1, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int32.
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int32, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int32.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt32(ByVal AlreViaIndex As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int32()
            ' Tip: find out length of global array on AlreVia.
            Dim count As Integer = Me.Length - AlreViaIndex + 1

            ' Same count rule as GetAsInt8: Length - AlreViaIndex + 1.
            Return GetAsInt32(AlreViaIndex, count, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int32.
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int32, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int32.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt32(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int32()
            ' Check range.
            Dim exception As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
            If exception IsNot Nothing Then
                Throw exception
            End If

            ' count + offset elements; the leading offset elements stay 0.
            Dim result(count - 1 + CInt(firstArrayIndex)) As Int32
            GetAsInt32(AlreViaIndex, count, result, CInt(firstArrayIndex))

            Return result
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int32. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int32, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt32(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32)
            GetAsInt32(AlreViaIndex, count, pcArray, 0)
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int32. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int32, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        ''' <param name="pcArrayIndex">First index in array pcArray.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt32(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            ' The conversion to Int32 is done by the driver, and range errors come back through
            ' lastError.
            Me._AlreViaSystem.NativeMethods.GetDataInt32(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ''' <summary>
        ''' See GetAsInt32.
        ''' </summary>
        Public Function GetAsInteger() As Int32()
            ' Integer is Int32 in VB, so the GetAsInteger and SetAsInteger overloads only forward
            ' to the Int32 methods.
            Return GetAsInt32()
        End Function

        ''' <summary>
        ''' See GetAsInt32.
        ''' </summary>
        Public Function GetAsInteger(ByVal firstArrayIndex As FirstArrayIndex) As Int32()
            Return GetAsInt32(firstArrayIndex)
        End Function

        ''' <summary>
        ''' See GetAsInt32.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInteger(ByVal AlreViaIndex As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int32()
            Return GetAsInt32(AlreViaIndex, firstArrayIndex)
        End Function

        ''' <summary>
        ''' See GetAsInt32.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInteger(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int32()
            Return GetAsInt32(AlreViaIndex, count, firstArrayIndex)
        End Function

        ''' <summary>
        ''' See GetAsInt32.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInteger(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32)
            GetAsInt32(AlreViaIndex, count, pcArray)
        End Sub

        ''' <summary>
        ''' See GetAsInt32.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInteger(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32, ByVal pcArrayIndex As Integer)
            GetAsInt32(AlreViaIndex, count, pcArray, pcArrayIndex)
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int64. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int64, and exception will be thrown.
        ''' The array starts an index zero.
        ''' </summary>
        ''' <returns>An array of type Int64.</returns>
        Public Function GetAsInt64() As Int64()
            Return GetAsInt64(FirstArrayIndex.Zero)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int64 .
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int64, and exception will be thrown.
        ''' </summary>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int64.</returns>
        Public Function GetAsInt64(ByVal firstArrayIndex As FirstArrayIndex) As Int64()
            Return GetAsInt64(1, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int64.
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int64, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int64.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt64(ByVal AlreViaIndex As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int64()
            ' Tip: find out length of global array on AlreVia.
            Dim count As Integer = Me.Length - AlreViaIndex + 1

            ' Same count rule as GetAsInt8: Length - AlreViaIndex + 1.
            Return GetAsInt64(AlreViaIndex, count, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int64.
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int64, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Int64.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsInt64(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Int64()
            ' Check range.
            Dim exception As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
            If exception IsNot Nothing Then
                Throw exception
            End If

            ' count + offset elements; the leading offset elements stay 0.
            Dim result(count - 1 + CInt(firstArrayIndex)) As Int64
            GetAsInt64(AlreViaIndex, count, result, CInt(firstArrayIndex))

            Return result
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int64. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int64, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt64(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int64)
            GetAsInt64(AlreViaIndex, count, pcArray, 0)
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Int64. 
        ''' If a conversion cannot be done, i.e., if a value
        ''' does not fit in the range of values of Int64, and exception will be thrown.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        ''' <param name="pcArrayIndex">First index in array pcArray.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsInt64(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int64, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.GetDataInt64(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Single. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' The array starts with index zero.
        ''' </summary>
        ''' <returns>An array of type Single.</returns>
        Public Function GetAsSingle() As Single()
            Return GetAsSingle(FirstArrayIndex.Zero)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Single. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Single.</returns>
        Public Function GetAsSingle(ByVal firstArrayIndex As FirstArrayIndex) As Single()
            Return GetAsSingle(1, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Single. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Single.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsSingle(ByVal AlreViaIndex As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Single()
            ' Tip: find out length of global array on AlreVia.
            Dim count As Integer = Me.Length - AlreViaIndex + 1

            ' Same count rule as GetAsInt8: Length - AlreViaIndex + 1.
            Return GetAsSingle(AlreViaIndex, count, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Single. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Single.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsSingle(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Single()
            ' Check range.
            Dim exception As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
            If exception IsNot Nothing Then
                Throw exception
            End If

            ' count + offset elements; the leading offset elements stay 0.
            Dim result(count - 1 + CInt(firstArrayIndex)) As Single
            GetAsSingle(AlreViaIndex, count, result, CInt(firstArrayIndex))

            Return result
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Single. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsSingle(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Single)
            GetAsSingle(AlreViaIndex, count, pcArray, 0)
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Single. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        ''' <param name="pcArrayIndex">First index in array pcArray.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsSingle(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Single, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            ' The mapping between the AlreVia floating point format and Single is done by the
            ' driver.
            Me._AlreViaSystem.NativeMethods.GetDataSingle(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Double. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' The array starts an index zero.
        ''' </summary>
        ''' <returns>An array of type Double.</returns>
        Public Function GetAsDouble() As Double()
            Return GetAsDouble(FirstArrayIndex.Zero)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Double. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Double.</returns>
        Public Function GetAsDouble(ByVal firstArrayIndex As FirstArrayIndex) As Double()
            Return GetAsDouble(1, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Double. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Double.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsDouble(ByVal AlreViaIndex As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Double()
            ' Tip: find out length of global array on AlreVia.
            Dim count As Integer = Me.Length - AlreViaIndex + 1

            ' Same count rule as GetAsInt8: Length - AlreViaIndex + 1.
            Return GetAsDouble(AlreViaIndex, count, firstArrayIndex)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Double. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="firstArrayIndex">The value of the first index of the returned array.</param>
        ''' <returns>An array of type Double.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Function GetAsDouble(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Double()
            ' Check range.
            Dim exception As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
            If exception IsNot Nothing Then
                Throw exception
            End If

            ' count + offset elements; the leading offset elements stay 0.
            Dim result(count - 1 + CInt(firstArrayIndex)) As Double
            GetAsDouble(AlreViaIndex, count, result, CInt(firstArrayIndex))

            Return result
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an array of Double. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsDouble(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Double)
            GetAsDouble(AlreViaIndex, count, pcArray, 0)
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an array of Double. 
        ''' See AlreVia Help for internal mapping between floating point formats.
        ''' </summary>
        ''' <param name="AlreViaIndex">First index of the item range in the AlreVia global array.</param>
        ''' <param name="count">Number of items to be transferred.</param>
        ''' <param name="pcArray">Array to write to.</param>
        ''' <param name="pcArrayIndex">First index in array pcArray.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub GetAsDouble(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Double, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            ' The mapping between the AlreVia floating point format and Double is done by the
            ' driver.
            Me._AlreViaSystem.NativeMethods.GetDataDouble(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        Public Sub SetAsInt8(ByVal pcArray() As Byte, ByVal pcArrayIndex As Integer)
            ' Writes everything from pcArrayIndex to the end of pcArray, starting at AlreVia item
            ' 1. Example: a 10-element array with pcArrayIndex 3 sends 7 items into items 1 to 7.
            SetAsInt8(1, pcArray.Length - pcArrayIndex, pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsInt8(ByVal pcArray() As Byte)
            ' Sends the whole array into items 1 to pcArray.Length.
            SetAsInt8(pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt8(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Byte)
            SetAsInt8(AlreViaIndex, count, pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt8(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Byte, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            ' Checked before the call, so a global array shorter than the data is refused and
            ' nothing is written.
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.SetDataInt8(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        Public Sub SetAsInt16(ByVal pcArray() As Int16, ByVal pcArrayIndex As Integer)
            ' Same as SetAsInt8: pcArray.Length - pcArrayIndex items, starting at item 1.
            SetAsInt16(1, pcArray.Length - pcArrayIndex, pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsInt16(ByVal pcArray() As Int16)
            SetAsInt16(pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt16(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int16)
            SetAsInt16(AlreViaIndex, count, pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt16(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int16, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.SetDataInt16(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        Public Sub SetAsInt32(ByVal pcArray() As Int32, ByVal pcArrayIndex As Integer)
            ' Same as SetAsInt8: pcArray.Length - pcArrayIndex items, starting at item 1.
            SetAsInt32(1, pcArray.Length - pcArrayIndex, pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsInt32(ByVal pcArray() As Int32)
            SetAsInt32(pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt32(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32)
            SetAsInt32(AlreViaIndex, count, pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt32(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.SetDataInt32(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        Public Sub SetAsInteger(ByVal pcArray() As Int32, ByVal pcArrayIndex As Integer)
            SetAsInt32(pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsInteger(ByVal pcArray() As Int32)
            SetAsInt32(pcArray)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInteger(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32)
            SetAsInt32(AlreViaIndex, count, pcArray)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInteger(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int32, ByVal pcArrayIndex As Integer)
            SetAsInt32(AlreViaIndex, count, pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsInt64(ByVal pcArray() As Int64, ByVal pcArrayIndex As Integer)
            ' Same as SetAsInt8: pcArray.Length - pcArrayIndex items, starting at item 1.
            SetAsInt64(1, pcArray.Length - pcArrayIndex, pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsInt64(ByVal pcArray() As Int64)
            SetAsInt64(pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt64(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int64)
            SetAsInt64(AlreViaIndex, count, pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsInt64(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Int64, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.SetDataInt64(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        Public Sub SetAsSingle(ByVal pcArray() As Single, ByVal pcArrayIndex As Integer)
            ' Same as SetAsInt8: pcArray.Length - pcArrayIndex items, starting at item 1.
            SetAsSingle(1, pcArray.Length - pcArrayIndex, pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsSingle(ByVal pcArray() As Single)
            SetAsSingle(pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsSingle(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Single)
            SetAsSingle(AlreViaIndex, count, pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsSingle(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Single, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.SetDataSingle(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        Public Sub SetAsDouble(ByVal pcArray() As Double, ByVal pcArrayIndex As Integer)
            ' Same as SetAsInt8: pcArray.Length - pcArrayIndex items, starting at item 1.
            SetAsDouble(1, pcArray.Length - pcArrayIndex, pcArray, pcArrayIndex)
        End Sub

        Public Sub SetAsDouble(ByVal pcArray() As Double)
            SetAsDouble(pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsDouble(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Double)
            SetAsDouble(AlreViaIndex, count, pcArray, 0)
        End Sub

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SetAsDouble(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal pcArray() As Double, ByVal pcArrayIndex As Integer)
            ' Check parameters for validity.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, pcArray.Length, pcArrayIndex)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.SetDataDouble(pcArray, pcArrayIndex, Me._dataNumber, AlreViaIndex, count, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ''' <summary>
        ''' The contents of the global array is converted into an equivalent string, i.e.,
        ''' is interpreted as C type 'char'.
        ''' </summary>
        ''' <returns>The value of the global array as an equivalent string.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")> _
        Public Function GetAsString() As String
            ' With Integer.MaxValue as the limit, the truncation branch can never be taken, so the
            ' whole string is returned.
            Return GetAsString(Integer.MaxValue)
        End Function

        ''' <summary>
        ''' The contents of the global array is converted into an equivalent string, i.e.,
        ''' is interpreted as C type 'char'.
        ''' </summary>
        ''' <param name="maxLength">The maximum length of the returned string.</param>
        ''' <returns>The value of the global array as an equivalent string.</returns>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")> _
        Public Function GetAsString(ByVal maxLength As Integer) As String
            Dim lastError As Integer

            ' Tip: find out length of string on AlreVia.
            Dim count As Integer = Me._AlreViaSystem.NativeMethods.GetDataStringLength(Me._dataNumber, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
            ' An empty string returns at once, without the second native call.
            If count = 0 Then
                Return ""
            ElseIf count < 0 Then
                ' A negative length is how the driver reports that the array is not a string or is
                ' not yet initialized. StringLength passes the same negative value through
                ' unchanged.
                Throw New AlreViaSystemException("Global array is not declared as string or not yed initialized.")
            ElseIf count > maxLength Then
                ' A string longer than maxLength is cut to maxLength - 1 characters, so that the
                ' buffer of count + 1 below is exactly maxLength long, with the last place kept
                ' for the terminating zero. Example: a 10-character string with maxLength 5 gives
                ' count 4, a 5-character buffer and a 4-character result.
                count = maxLength - 1
            End If

            ' The buffer is one character longer than the text because the driver also writes the
            ' terminating zero. Example: count 10 gives an 11-character buffer, and the Substring
            ' below keeps the first 10.
            Dim result As String = New String(" "c, count + 1)
            Me._AlreViaSystem.NativeMethods.GetDataString(result, count + 1, Me._dataNumber, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If

            ' AlreVia returns string with appropriate length, but also with terminating zero byte.
            result = result.Substring(0, count)

            Return result
        End Function

        ''' <summary>
        ''' Loads the global array from a file on the PC. The calling and the AlreVia system
        ''' must be on a common domain or running on the same computer. The text file has 
        ''' to contain one value per line using exactly one corresponding data type only.
        ''' </summary>
        ''' <param name="AlreViaIndex">The first element of the array is initialized from AlreViaIndex.</param>
        ''' <param name="dataType">Must be TypeCode.Int32 or TypeCode.Single.</param>
        ''' <param name="fileName">The path and filename, i.e., including filename extension.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub LoadFromFile(ByVal AlreViaIndex As Integer, ByVal dataType As System.TypeCode, ByVal fileName As String)
            ' Checked first, so that Nothing gives an ArgumentNullException naming fileName rather
            ' than an error from the path and file calls.
            If fileName Is Nothing Then
                Throw New ArgumentNullException("fileName")
            End If

            ' Check for invalid characters in the path or file name.
            System.IO.Path.IsPathRooted(fileName)

            System.IO.File.Exists(fileName)
            ' Opening the file throws FileNotFoundException which will display not only file name but path to file.
            System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read).Close()

            ' Check AlreViaIndex.
            Dim exception As Exception = CheckParameters(AlreViaIndex, 1, 1, 0)
            ' With count 1, array length 1 and array index 0, only the start index is tested: it
            ' must be at least 1 and no more than Length. The number of values in the file is not
            ' compared with the size of the global array here.
            If exception IsNot Nothing Then
                Throw exception
            End If

            ' Check data type.
            If (dataType <> TypeCode.Int32) And (dataType <> TypeCode.Single) Then
                Throw New ArgumentException("Only data types Int32 and Single are supported.", "dataType")
            End If

            ' The native load runs only after the file has opened, the start index has fitted and
            ' the type has passed. A file error is therefore reported ahead of a bad index or
            ' type.
            Dim lastError As Integer
            Me._AlreViaSystem.NativeMethods.SetDataFromFile(fileName, dataType, Me._dataNumber, AlreViaIndex, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ''' <summary>
        ''' Saves the global array into a file on the PC. The calling and the AlreVia system
        ''' must be run on a common domain or running on the same computer. The items
        ''' are separated by newline characters.
        ''' </summary>
        ''' <param name="AlreViaIndex">Index of the first element of the array.</param>
        ''' <param name="count">Number of items to be saved.</param>
        ''' <param name="fileName">The path and filename, i.e., including filename extension.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SaveToFile(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal fileName As String)
            ' Passes FileMode.Create. Use the overload with a mode to append instead.
            SaveToFile(AlreViaIndex, count, fileName, System.IO.FileMode.Create)
        End Sub

        ''' <summary>
        ''' Saves the global array into a file on the PC. The calling and the AlreVia system
        ''' must be run on a common domain or running on the same computer. The items
        ''' are separated by newline characters.
        ''' </summary>
        ''' <param name="AlreViaIndex">Index of the first element of the array.</param>
        ''' <param name="count">Number of items to be saved.</param>
        ''' <param name="fileName">The path and filename, i.e., including filename extension.</param>
        ''' <param name="mode">Create a new file or open and append to existing file.</param>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly")> _
        Public Sub SaveToFile(ByVal AlreViaIndex As Integer, ByVal count As Integer, ByVal fileName As String, ByVal mode As System.IO.FileMode)
            ' Checked first, so that Nothing gives an ArgumentNullException naming fileName rather
            ' than an error from the path calls below.
            If fileName Is Nothing Then
                Throw New ArgumentNullException("fileName")
            End If

            ' Check for invalid characters in the path or file name.
            System.IO.Path.IsPathRooted(fileName)

            ' Do not try to open the file. All that is done is check for file existence.
            System.IO.File.Exists(fileName)

            ' count is also passed as the PC array length, with index 0, so the array test always
            ' holds. Only the range on AlreVia is really checked. Example: AlreViaIndex 5 and
            ' count 10 need a global array of at least 14 items.
            Dim exception As Exception = CheckParameters(AlreViaIndex, count, count, 0)
            If exception IsNot Nothing Then
                Throw exception
            End If

            Dim lastError As Integer
            ' The PC side never opens the file here. Creating, replacing or appending is done by
            ' the native call, according to mode.
            Me._AlreViaSystem.NativeMethods.GetDataToFile(fileName, Me._dataNumber, AlreViaIndex, count, mode, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        Public Sub SetAsString(ByVal text As String)
            If text Is Nothing Then
                Throw New ArgumentNullException("text")
            End If

            Dim lastError As Integer
            ' The whole string is handed to the driver. Its length is not checked against the
            ' global array here.
            Me._AlreViaSystem.NativeMethods.SetDataString(text, Me._dataNumber, lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ''' <summary>
        ''' Creates the global array on the AlreVia system. The parameter location
        ''' depends on the processor type (see CreateDataLocation).
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Sub Create(ByVal dataType As System.TypeCode, ByVal size As Integer, ByVal location As CreateDataLocation)
            Dim lastError As Integer

            ' The driver receives size + 1, not size. Example: size 100 is sent as 101. The
            ' TypeCode is mapped to the driver type before the call. The location goes over as a
            ' plain number, so it has to come from the family of the target processor.
            Me._AlreViaSystem.NativeMethods.CreateData(Me._dataNumber, 0, size + 1, location, DataTypes.TypeCodeToAlreViaType(dataType), lastError)
            If lastError <> 0 Then
                Throw New AlreViaSystemException(lastError)
            End If
        End Sub

        ' Common check for GetAs... and SetAs... methods.
        Private Function CheckParameters(ByVal dataIndex As Integer, ByVal count As Integer, ByVal pcArrayLength As Integer, ByVal pcArrayIndex As Integer) As Exception
            ' Check array parameters.
            Dim exception As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArrayLength)
            ' The PC-side arguments are tested first, so bad ones fail without a call to the
            ' driver. Me.Length below is a native call, and it throws if the global array does not
            ' exist.
            If exception IsNot Nothing Then
                Return exception
            End If

            ' Tip: Get full length of data variable from AlreVia driver.

            If dataIndex < 1 Then
                ' Items on AlreVia are numbered from 1, so 0 and negative values are refused.
                Return New ArgumentOutOfRangeException("AlreViaIndex", "AlreViaIndex must be positive.")
            ElseIf (dataIndex + count - 1) > Me.Length Then
                ' The last item touched is dataIndex + count - 1. Example: dataIndex 3 and count 5
                ' touch items 3 to 7, so Length must be at least 7.
                Return New AlreViaSystemException( _
                            String.Format( _
                                "Length of global array Data[{0}] on AlreVia system is less than AlreViaIndex + count - 1.", _
                                Me._dataNumber))
            End If

            ' Nothing means every check passed. Callers throw any returned exception themselves.
            Return Nothing
        End Function

        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Enum CreateDataLocation As Integer
            ''' <summary>
            ''' The names reuse the values 0, 1 and 2 across processor families, so a number alone
            ''' does not say which location was meant. Enum.ToString of such a value may return a
            ''' name from another family. Use the name from the family of the target processor.
            ''' </summary>
            T12Auto = 0
            T12Cached = 1
            T12Uncached = 2
            T11PM = 0
            T11EM = 1
            T11DM = 2
            T11DramExt = 3
            T9DM = 0
            T9PM = 1
            T9DramExt = 2
        End Enum

    End Class

End Namespace
