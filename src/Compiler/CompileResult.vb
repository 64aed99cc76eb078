Namespace Compiler

    ''' <summary>
    ''' The result of a CompileClass-process.
    ''' </summary>
    Public Interface CompileResult
        ''' <summary>
        ''' The result of the compile process.
        ''' </summary>
        ReadOnly Property Success() As Boolean
        ''' <summary>
        ''' The list of warnings and/or messages for the user.
        ''' </summary>
        ReadOnly Property Warnings() As String()

        ''' <summary>
        ''' The list of errors.
        ''' </summary>
        ReadOnly Property Errors() As String()
        ''' <summary>
        ''' The full path to the output file.
        ''' </summary>
        ReadOnly Property OutputFile() As String
    End Interface

End Namespace
