Namespace Compiler

    ''' <summary>
    ''' Gives only the compiler's location and identity; path and file name can be set, while
    ''' version, build date and help text are read-only.
    ''' </summary>
    Public Interface Compiler

#Region "Properties"

        ''' <summary>
        ''' The path to the Compiler.
        ''' </summary>
        Property CompilerPath() As String

        ''' <summary>
        ''' The filename of the Compiler.
        ''' </summary>
        Property CompilerFilename() As String

        ''' <summary>
        ''' The version of this compiler.
        ''' </summary>
        ReadOnly Property Version() As String

        ''' <summary>
        ''' The build date of this compiler.
        ''' </summary>
        ReadOnly Property BuildDate() As String

        ''' <summary>
        ''' The help file for this compiler.
        ''' </summary>
        ReadOnly Property HelpText() As String

#End Region


    End Interface

End Namespace
