' Turns each memory-area value into one of three display strings: a short tag, a longer
' identifier, or a readable description. The three public functions each pass a fixed format to
' one private lookup. That lookup switches first on the area and then on the format. Any pair it
' does not match falls through to an exception, so callers never receive Nothing.
Namespace Driver
    Public Class MemoryTypes

        '--------------------------------------------------------------------------------
        '	Allgemeine Definitionen AlreVia
    Public Enum Type
        ''' <summary>
        ''' The explicit values 0 through 6 are the only codes the lookup recognises; an Integer
        ''' cast to Type outside this range is still accepted by the compiler and ends in the
        ''' exception.
        ''' </summary>
        TransputerMemory = &H0 ' Zugriff auf Memory Bausteine, Transputer-Logik (T805 Speicherbereich)
        PM = &H1                    ' Zugriff auf Programm-Speicher-Bereich PM (intern)
        EM = &H2                    ' Zugriff auf Daten-Speicher-Bereich EM, External Memory (intern)
        DM = &H3                    ' Zugriff auf Daten-Speicher-Bereich DM, Data Memory (intern)
        DX = &H4                    ' Zugriff auf Daten-Speicher-Bereich DX, Data eXternal (extern)
        CM = &H5                    ' Zugriff auf Cache-Bereich
        ''' <summary>
        ''' Unlike the other members it has no inline note; the lookup names it Uncacheable, the
        ''' counterpart of CM.
        ''' </summary>
        UM = &H6
    End Enum
        ''' <summary>
        ''' Kept private so callers pick a format only through the three public wrappers below,
        ''' never by passing a value directly.
        ''' </summary>
        Private Enum MemoryTypeFormat
            ShortString
            LongString
            Description
        End Enum

        ''' <summary>
        ''' The outer Select picks the area and the inner Select picks the format, so Type.DX with
        ''' LongString returns "DRAM_EXTERN". An inner Select that matches nothing exits both blocks
        ''' and reaches the Throw.
        ''' </summary>
        Private Shared Function MemoryTypeToStringInternal(ByVal _memoryType As Type, ByVal Format As MemoryTypeFormat) As String
            Select Case _memoryType
                Case Type.TransputerMemory
                    Select Case Format
                        Case MemoryTypeFormat.ShortString
                            Return "MEM"
                        Case MemoryTypeFormat.LongString
                            Return "Transputer Memory"
                        Case MemoryTypeFormat.Description
                            ' Transputer memory is the only area whose long string and description
                            ' are identical.
                            Return "Transputer Memory"
                    End Select

                Case Type.PM
                    Select Case Format
                        Case MemoryTypeFormat.ShortString
                            Return "PM"
                        Case MemoryTypeFormat.LongString
                            Return "PM_LOCAL"
                        Case MemoryTypeFormat.Description
                            Return "Local Program Memory"
                    End Select

                Case Type.EM
                    Select Case Format
                        Case MemoryTypeFormat.ShortString
                            Return "EM"
                        Case MemoryTypeFormat.LongString
                            Return "EM_LOCAL"
                        Case MemoryTypeFormat.Description
                            Return "Local Extended Memory"
                    End Select

                Case Type.DM
                    Select Case Format
                        Case MemoryTypeFormat.ShortString
                            Return "DM"
                        Case MemoryTypeFormat.LongString
                            Return "DM_LOCAL"
                        Case MemoryTypeFormat.Description
                            Return "Local Data Memory"
                    End Select

                Case Type.DX
                    Select Case Format
                        Case MemoryTypeFormat.ShortString
                            Return "DX"
                        Case MemoryTypeFormat.LongString
                            Return "DRAM_EXTERN"
                        Case MemoryTypeFormat.Description
                            Return "External DRAM Memory"
                    End Select

                Case Type.CM
                    Select Case Format
                        Case MemoryTypeFormat.ShortString
                            Return "CM"
                        Case MemoryTypeFormat.LongString
                            Return "Cacheable"
                        Case MemoryTypeFormat.Description
                            Return "Cacheable Memory"
                    End Select

                Case Type.UM
                    Select Case Format
                        Case MemoryTypeFormat.ShortString
                            Return "UM"
                        Case MemoryTypeFormat.LongString
                            Return "Uncacheable"
                        Case MemoryTypeFormat.Description
                            Return "Uncacheable Memory"
                    End Select

            End Select
            ' Reached only when no Return fired. The & operator turns both enum values into their
            ' numbers, so a bad area 7 with ShortString gives "Unknown memory type: 7 or unknown
            ' memory type format: 0".
            Throw New AlreViaSystemException("Unknown memory type: " & _memoryType & " or unknown memory type format: " & Format)
        End Function

        ''' <summary>
        ''' For example, Type.PM gives "PM" and Type.TransputerMemory gives "MEM".
        ''' </summary>
        Public Shared Function MemoryTypeToShortString(ByVal _memoryType As Type) As String
            Return MemoryTypeToStringInternal(_memoryType, MemoryTypeFormat.ShortString)
        End Function

        ''' <summary>
        ''' For example, Type.PM gives "PM_LOCAL" and Type.CM gives "Cacheable".
        ''' </summary>
        Public Shared Function MemoryTypeToLongString(ByVal _memoryType As Type) As String
            Return MemoryTypeToStringInternal(_memoryType, MemoryTypeFormat.LongString)
        End Function

        ''' <summary>
        ''' For example, Type.PM gives "Local Program Memory" and Type.UM gives "Uncacheable
        ''' Memory".
        ''' </summary>
        Public Shared Function MemoryTypeToDescription(ByVal _memoryType As Type) As String
            Return MemoryTypeToStringInternal(_memoryType, MemoryTypeFormat.Description)
        End Function


    End Class
End Namespace
