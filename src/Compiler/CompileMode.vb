Namespace Compiler

    ''' <summary>
    ''' Compiling an ADbasic CLASS.
    ''' </summary>
    Public Enum CompileMode
        ''' <summary>
        ''' The output will be a Library.
        ''' </summary>
        Library
        ''' <summary>
        ''' The output will be a binary file (can be transfered to AlreVia memory).
        ''' </summary>
        Binary
    End Enum
End Namespace
