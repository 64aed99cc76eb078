' Converts type identifiers in both directions between .NET TypeCode values and AlreViaType, one
' Select Case for each direction. The two directions are not inverses.
Option Explicit On
Option Strict On

''' <summary>
''' Maps between .NET TypeCode values and AlreViaType; unlisted values throw NotSupportedException
''' in both directions.
''' </summary>
Public Class DataTypes

#Region "Enums"
    ''' <summary>
    ''' Values start at 1, so zero is not a member and throws in AlreViaTypeToTypeCode.
    ''' </summary>
    Public Enum AlreViaType As Integer
        Int8 = 1
        Int16 = 2
        Int32 = 3
        ''' <summary>
        ''' Long has no TypeCode source, so TypeCodeToAlreViaType never produces it. Reading it back
        ''' gives Int32, so Long turns into Int32 after one round trip.
        ''' </summary>
        [Long] = 4
        [Single] = 5
        [Double] = 6
        Int64 = 7
        [String] = 8
    End Enum
#End Region

#Region "Conversions"
    Public Shared Function TypeCodeToAlreViaType(ByVal typeCode As TypeCode) As AlreViaType
        Select Case typeCode
            ' Only the unsigned TypeCode.Byte maps to Int8. SByte, UInt16, Boolean and similar
            ' codes fall into Case Else and throw.
            Case TypeCode.Byte
                Return AlreViaType.Int8

            Case TypeCode.Int16
                Return AlreViaType.Int16

            Case TypeCode.Int32
                Return AlreViaType.Int32

            Case TypeCode.Single
                Return AlreViaType.Single

            Case TypeCode.Double
                Return AlreViaType.Double

            Case TypeCode.Int64
                Return AlreViaType.Int64

            Case TypeCode.String
                Return AlreViaType.String

            Case Else
                Throw New NotSupportedException("The TypeCode " & typeCode.ToString & " is not supported.")
        End Select
    End Function

    Public Shared Function AlreViaTypeToTypeCode(ByVal alreviaType As AlreViaType) As TypeCode
        Select Case alreviaType
            Case AlreViaType.Int8
                Return TypeCode.Byte

            Case AlreViaType.Int16
                Return TypeCode.Int16

            Case AlreViaType.Int32
                Return TypeCode.Int32

            ' Both Long and Int32 give TypeCode.Int32.
            Case AlreViaType.Long
                Return TypeCode.Int32

            Case AlreViaType.Single
                Return TypeCode.Single

            Case AlreViaType.Double
                Return TypeCode.Double

            Case AlreViaType.Int64
                Return TypeCode.Int64

            Case AlreViaType.String
                Return TypeCode.String

            Case Else
                Throw New NotSupportedException("The AlreViaType " & alreviaType.ToString & " is not supported.")
        End Select
    End Function
#End Region
End Class
