' Wraps an external command-line compiler. The Processor, HardwareSystemType and CompileMode
' setters turn each choice into a command-line switch and store it in a private field.
' CreateCommandLineArguments joins those switches with the process options and the quoted source
' path. Compile runs the executable under CompilerPath with that list and wraps the exit code and
' output in an ADbasicCompileResult, and CreateMakefile writes the same command into a make rule.
' Version, BuildDate and HelpText each start the compiler again with /H and read its standard
' output.
Imports System.Text.RegularExpressions

Namespace Compiler
''' <summary>
''' Holds the outcome of one compiler run, built from the exit code and the captured output text.
''' </summary>
Public Class ADbasicCompileResult
    Implements CompileResult

    Public ReadOnly Property Errors() As String() Implements CompileResult.Errors
        Get
            Return Me._Errors
        End Get
    End Property

    Public ReadOnly Property OutputFile() As String Implements CompileResult.OutputFile
        Get
            ' Always Nothing: no output file path is reported to callers.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Success() As Boolean Implements CompileResult.Success
        Get
            Return Me._Success
        End Get
    End Property

    Public ReadOnly Property Warnings() As String() Implements CompileResult.Warnings
        Get
            Return Me._Warnings
        End Get
    End Property

    Private _Errors() As String
    Private _Success As Boolean
    Private _Warnings() As String

    ''' <summary>
    ''' Standard output becomes the warnings and standard error the errors, split on CR LF only, so
    ''' bare LF line ends stay inside one entry. Empty text still gives a one-element array holding
    ''' an empty string. Success depends on the exit code alone, with 0 meaning success.
    ''' </summary>
    Public Sub New(ByVal ReturnValue As Integer, ByVal stdout As String, ByVal stderr As String)
        Me._Errors = stderr.Split(New String() {vbCrLf}, StringSplitOptions.None)
        Me._Warnings = stdout.Split(New String() {vbCrLf}, StringSplitOptions.None)
        Me._Success = (ReturnValue = 0)
    End Sub

End Class

Public Class ADbasicCompiler
    Implements AlreVia.Compiler.Compiler

    ''' <summary>
    ''' The switch field is written only by the Processor setter, so the switch and the enum value
    ''' stay in step.
    ''' </summary>
    Private _ProcessorSwitch As String
    Private _Processor As AlreVia.Driver.ProcessorType

    Public Property Processor() As AlreVia.Driver.ProcessorType
        Get
            Return Me._Processor
        End Get

        Set(ByVal value As AlreVia.Driver.ProcessorType)
            Me._Processor = value

            ' Each supported processor maps to exactly one /P switch; for example, T12_1 gives
            ' "/P121". Any other value throws.
            Select Case Me.Processor
                Case AlreVia.Driver.ProcessorType.T2
                    Me._ProcessorSwitch = "/P2"
                Case AlreVia.Driver.ProcessorType.T4
                    Me._ProcessorSwitch = "/P4"
                Case AlreVia.Driver.ProcessorType.T5
                    Me._ProcessorSwitch = "/P5"
                Case AlreVia.Driver.ProcessorType.T8
                    Me._ProcessorSwitch = "/P8"
                Case AlreVia.Driver.ProcessorType.T9
                    Me._ProcessorSwitch = "/P9"
                Case AlreVia.Driver.ProcessorType.T10
                    Me._ProcessorSwitch = "/P10"
                Case AlreVia.Driver.ProcessorType.T11
                    Me._ProcessorSwitch = "/P11"
                Case AlreVia.Driver.ProcessorType.T12
                    Me._ProcessorSwitch = "/P12"
                Case AlreVia.Driver.ProcessorType.T12_1
                    Me._ProcessorSwitch = "/P121"
                Case Else
                    Throw New ArgumentException("Invalid Processor Type " & Me.Processor)
            End Select
            ' The two T12 processors use a different executable. Setting Processor therefore
            ' overwrites any CompilerFilename assigned before it, so a custom file name must be
            ' set after the processor.
            If value = AlreVia.Driver.ProcessorType.T12 Or value = AlreVia.Driver.ProcessorType.T12_1 Then
                Me.CompilerFilename = "ADbasic_C.exe"
            Else
                Me.CompilerFilename = "ADbasicCompiler.exe"
            End If
        End Set
    End Property

    Private _HardwareSystemTypeSwitch As String
    Private _HardwareSystemType As HardwareSystemType

    Public Property HardwareSystemType() As HardwareSystemType
        Get
            Return Me._HardwareSystemType
        End Get

        Set(ByVal value As HardwareSystemType)
            Me._HardwareSystemType = value
            ' Each supported system maps to one /S switch, and any other value throws. The switch
            ' goes into every later command line.
            Select Case Me._HardwareSystemType
                Case AlreVia.Compiler.HardwareSystemType.AlreViaCard
                    Me._HardwareSystemTypeSwitch = "/SC"
                Case AlreVia.Compiler.HardwareSystemType.AlreViaGold
                    Me._HardwareSystemTypeSwitch = "/SG"
                Case AlreVia.Compiler.HardwareSystemType.AlreViaGoldII
                    Me._HardwareSystemTypeSwitch = "/SGII"
                Case AlreVia.Compiler.HardwareSystemType.AlreViaLight16
                    Me._HardwareSystemTypeSwitch = "/SL"
                Case AlreVia.Compiler.HardwareSystemType.AlreViaPro
                    Me._HardwareSystemTypeSwitch = "/SP"
                Case AlreVia.Compiler.HardwareSystemType.AlreViaProII
                    Me._HardwareSystemTypeSwitch = "/SPII"
                Case AlreVia.Compiler.HardwareSystemType.AlreViaX
                    Me._HardwareSystemTypeSwitch = "/SX"
                Case Else
                    Throw New ArgumentException("Invalid Hardware System Type " & Me._HardwareSystemType)
            End Select
        End Set
    End Property

    Private _CompileModeSwitch As String
    Private _CompileMode As CompileMode

    Public Property CompileMode() As CompileMode
        Get
            Return Me._CompileMode
        End Get
        Set(ByVal value As CompileMode)
            Me._CompileMode = value
            ' Binary gives /M and Library gives /L; these are the only two modes the command line
            ' can carry.
            Select Case Me.CompileMode
                Case AlreVia.Compiler.CompileMode.Binary
                    Me._CompileModeSwitch = "/M"
                Case AlreVia.Compiler.CompileMode.Library
                    Me._CompileModeSwitch = "/L"
                Case Else
                    Throw New ArgumentException("Invalid Compile Mode " & Me.CompileMode)
            End Select
        End Set
    End Property

    Public Property IncludeDirectory() As String
        Get
            Return Me._IncludeDirectory
        End Get

        Set(ByVal value As String)
            Me._IncludeDirectory = value
        End Set
    End Property
    Private _IncludeDirectory As String

    Public Property LibraryDirectory() As String
        Get
            Return Me._LibraryDirectory
        End Get

        Set(ByVal value As String)
            Me._LibraryDirectory = value
        End Set
    End Property
    Private _LibraryDirectory As String

    ''' <summary>
    ''' The three choices are made through their setters so that all switch fields are filled before
    ''' any command line is built. Otherwise CreateCommandLineArguments would add Nothing entries.
    ''' Without further changes, the defaults yield "/M /SG /P9".
    ''' </summary>
    Public Sub New()
        Me.IncludeDirectory = ADbasicCompiler.DefaultIncludeDirectory
        Me.LibraryDirectory = ADbasicCompiler.DefaultLibraryDirectory
        Me._CompilerFilename = "ADbasicCompiler.exe"
        Me._CompilerPath = "C:\AlreVia\ADbasic"
        Me.Processor = AlreVia.Driver.ProcessorType.T9
        Me.HardwareSystemType = AlreVia.Compiler.HardwareSystemType.AlreViaGold
        Me.CompileMode = AlreVia.Compiler.CompileMode.Binary
    End Sub

    Private Const RegistryPath As String = "Software\Pelrolin Meßtechnik GmbH\AlreVia\Directory"

    ''' <summary>
    ''' Reads INCLUDE from the current-user and local-machine registry regions. Trailing backslashes
    ''' are cut so the value can be combined with other path parts.
    ''' </summary>
    Public Shared ReadOnly Property DefaultIncludeDirectory() As String
        Get
            Return AlreVia.Driver.Tools.GetRegistryValue(RegistryPath, "INCLUDE", AlreVia.Driver.Tools.RegistryRegions.CurrentUser Or AlreVia.Driver.Tools.RegistryRegions.LocalMachine).TrimEnd("\"c)
        End Get
    End Property

    Public Shared ReadOnly Property DefaultLibraryDirectory() As String
        Get
            Return AlreVia.Driver.Tools.GetRegistryValue(RegistryPath, "LIB", AlreVia.Driver.Tools.RegistryRegions.CurrentUser Or AlreVia.Driver.Tools.RegistryRegions.LocalMachine).TrimEnd("\"c)
        End Get
    End Property

    Public ReadOnly Property BuildDate() As String Implements Compiler.BuildDate
        Get
            Return GetCompilerInfo(CompilerInfos.BuildDate)
        End Get
    End Property

    ''' <summary>
    ''' The argument list is the same one CreateMakefile writes, so a build run by make and a direct
    ''' run get identical switches.
    ''' </summary>
    Public Function Compile(ByVal SrcFilename As String, ByVal ProcessOptions As ADbasicProcessOptions) As CompileResult
        Dim stdout As String = String.Empty
        Dim stderr As String = String.Empty

        Dim args As String = String.Join(" ", CreateCommandLineArguments(SrcFilename, ProcessOptions).ToArray)

        Dim cmdrunner As New ExternalCommandRunner()
        Dim retvalue As Integer = cmdrunner.RunCommand(System.IO.Path.Combine(Me._CompilerPath, Me._CompilerFilename), args, stdout, stderr, "", 10000)

        ' Success and messages come only from the exit code and the two captured texts; no output
        ' file is located.
        Return New ADbasicCompileResult(retvalue, stdout, stderr)
    End Function

    Private _CompilerFilename As String
    Public Property CompilerFilename() As String Implements Compiler.CompilerFilename
        Get
            Return _CompilerFilename
        End Get
        Set(ByVal value As String)
            _CompilerFilename = value
        End Set
    End Property

    Private _CompilerPath As String
    Public Property CompilerPath() As String Implements Compiler.CompilerPath
        Get
            Return Me._CompilerPath
        End Get

        Set(ByVal value As String)
            Me._CompilerPath = value
        End Set
    End Property


    ''' <summary>
    ''' The order is fixed: mode, system and processor switches first, then the process options,
    ''' with the source last. The source is wrapped in quotes so paths with spaces stay one
    ''' argument. For example, the defaults give /M /SG /P9, then the options, then "C:\src\a.bas".
    ''' </summary>
    Public Function CreateCommandLineArguments(ByVal SrcFilename As String, ByVal ProcessOptions As ADbasicProcessOptions) As List(Of String)
        Dim argList As New List(Of String)

        argList.Add(Me._CompileModeSwitch)
        argList.Add(Me._HardwareSystemTypeSwitch)
        argList.Add(Me._ProcessorSwitch)
        With argList
            .AddRange(ProcessOptions.CreateCommandLineArguments)
            .Add("""" & SrcFilename & """")
        End With

        Return argList
    End Function

    Public Sub CreateMakefile(ByVal SrcFilename As String, ByVal ProcessOptions As ADbasicProcessOptions, ByVal MakeFilename As String)
        ' One rule that runs the compiler as Compile does, with the same command line.
        Dim command As String = """" & System.IO.Path.Combine(Me._CompilerPath, Me._CompilerFilename) & """ " & String.Join(" ", CreateCommandLineArguments(SrcFilename, ProcessOptions).ToArray)
        ' Make requires the command line of a rule to start with a tab, and lines here end with
        ' LF.
        System.IO.File.WriteAllText(MakeFilename, "all:" & vbLf & vbTab & command & vbLf)
    End Sub

    Public ReadOnly Property HelpText() As String Implements Compiler.HelpText
        Get
            Return Me.GetCompilerInfo(CompilerInfos.HelpText)
        End Get
    End Property

    Public ReadOnly Property Version() As String Implements Compiler.Version
        Get
            Return Me.GetCompilerInfo(CompilerInfos.Version)
        End Get
    End Property

    Private Enum CompilerInfos As Integer
        Version
        BuildDate
        HelpText
    End Enum

    ''' <summary>
    ''' Each call starts a new compiler process with /H, so reading Version and BuildDate runs the
    ''' compiler twice.
    ''' </summary>
    Private Function GetCompilerInfo(ByVal CInfo As CompilerInfos) As String
        Dim Output As String = String.Empty
        Dim Errors As String = String.Empty
        Dim CmdRunner As New ExternalCommandRunner()
        Dim ExitCode As Integer = CmdRunner.RunCommand(System.IO.Path.Combine(Me._CompilerPath, Me._CompilerFilename), "/H", Output, Errors, "", 10000)

        ' A non-zero exit code is reported as an exception carrying that code, instead of an empty
        ' result.
        If ExitCode <> 0 Then Throw New Exception("Problem starting ADbasic compiler (" & CStr(ExitCode) & ")")

        ' Group 1 is the version (digits, dots and lowercase letters) and group 2 is the build
        ' date (digits and dots), both taken from the first matching line.
        Dim rx As New Regex("ADbasicCompiler Version ([0-9\.a-z]+) ([0-9\.]+)")
        Dim matches As MatchCollection = rx.Matches(Output)
        Select Case CInfo

            Case CompilerInfos.BuildDate
                ' If the output holds no matching line, matches(0) throws. This affects BuildDate
                ' and Version, but not HelpText.
                Return matches(0).Groups(2).Value

            Case CompilerInfos.Version
                Return matches(0).Groups(1).Value

            Case CompilerInfos.HelpText
                ' The whole standard output is returned unparsed, whether or not the version line
                ' matched.
                Return Output

            Case Else
                Throw New Exception("Invalid Argument")
        End Select
    End Function

End Class
End Namespace
