Imports System.IO
Imports AlreVia.Compiler
Imports AlreVia.Driver

''' <summary>
''' The ADbasic compiler front end, with the compiler stand-in (stubs/adbasic).
''' </summary>
Public Class CompilerTests

    Private Shared Function StandIn() As ADbasicCompiler
        ' CompilerPath points at the built compiler under the STUBS folder, whose code is
        ' stubs/adbasic/ADbasicCompiler.vb.
        Return New ADbasicCompiler() With {.CompilerPath = Path.Combine(Environment.GetEnvironmentVariable("STUBS"), "adbasic", "bin", "Release", "net48")}
    End Function

    <Fact>
    Public Sub ASourceIsCompiledIntoAProcessFile()
        Dim compiler = StandIn()
        compiler.Processor = ProcessorType.T11
        ' Version and build date are parsed from the /H output: the assembly's three-part version
        ' followed by "s", and the executable's write date as dd.MM.yyyy.
        Assert.Equal("1.0.0s", compiler.Version)
        Assert.Matches("^\d\d\.\d\d\.\d{4}$", compiler.BuildDate)
        Assert.Contains("/PN1-15", compiler.HelpText)
        Dim source As String = Path.Combine(Path.GetTempPath(), "compiled.bas")
        File.WriteAllLines(source, {"EVENT:", "  Par_1 = 1"})
        Dim result = compiler.Compile(source, New ADbasicProcessOptions(processNumber:=12))
        Assert.True(result.Success)
        ' Worked: the header repeats the switches that were sent. /P11 maps to TB, and process
        ' number 12 becomes "B" ("A" + 12 − 11), which gives the .TBB extension.
        Assert.StartsWith("' ADbasic stand-in process: /M /SG /P11 /ET /PN12 /PH", File.ReadLines(Path.ChangeExtension(source, ".TBB")).First())
        ' A missing source makes the compiler exit with code 2. Its stderr line becomes the first
        ' entry of Errors.
        Dim missing = compiler.Compile(Path.Combine(Path.GetTempPath(), "missing.bas"), New ADbasicProcessOptions())
        Assert.False(missing.Success)
        Assert.StartsWith("Source file not found:", missing.Errors(0))
    End Sub

    <Fact>
    Public Sub EachSettingHasItsSwitch()
        Dim compiler = StandIn()
        compiler.Processor = ProcessorType.T12_1
        compiler.HardwareSystemType = HardwareSystemType.AlreViaX
        compiler.CompileMode = CompileMode.Library
        ' Processor T12_1 (switch /P121) selects ADbasic_C.exe instead of ADbasicCompiler.exe.
        Assert.Equal("ADbasic_C.exe", compiler.CompilerFilename)
        Dim options As New ADbasicProcessOptions(ProcessTriggerSource.External, 3, ProcessPriority.Low, -2, 500, 2, 4, True, True)
        ' Expected order: mode, system, processor, trigger, process number, priority, delay,
        ' optimization, version, debug, timing, then the low priority level. The source comes last
        ' and is quoted because its path holds a space.
        Assert.Equal({"/L", "/SX", "/P121", "/EE", "/PN3", "/PL", "/PD500", "/O2", "/V4", "/D", "/T", "/PL-2", """a b.bas"""}, compiler.CreateCommandLineArguments("a b.bas", options))
        ' An out-of-range processor, process number, optimization level or compile mode must each
        ' throw ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() compiler.Processor = CType(99, ProcessorType))
        Assert.Throws(Of ArgumentException)(Sub() options.ProcessNumber = 16)
        Assert.Throws(Of ArgumentException)(Sub() options.OptimizeLevel = 3)
        Assert.Throws(Of ArgumentException)(Sub() compiler.CompileMode = CType(5, CompileMode))
    End Sub

    <Fact>
    Public Sub TheMakeFileRunsTheCompileCommand()
        Dim compiler = StandIn()
        Dim makefile As String = Path.Combine(Path.GetTempPath(), "standin.mak")
        compiler.CreateMakefile("x.bas", New ADbasicProcessOptions(), makefile)
        Dim command As String = """" & Path.Combine(compiler.CompilerPath, "ADbasicCompiler.exe") & """ " & String.Join(" ", compiler.CreateCommandLineArguments("x.bas", New ADbasicProcessOptions()))
        ' The makefile holds a single target, all. Its recipe line starts with a tab and runs the
        ' quoted compiler path with the same arguments, and lines end with LF only.
        Assert.Equal("all:" & vbLf & vbTab & command & vbLf, File.ReadAllText(makefile))
    End Sub

    <Fact>
    Public Sub TheCompilersOutputIsSplitIntoLines()
        ' Exit code 1 means failure. Stdout is split at CRLF into warnings, stderr goes to errors,
        ' and no output file is set. Exit code 0 with empty output counts as success.
        Dim result As New ADbasicCompileResult(1, "w1" & vbCrLf & "w2", "e1")
        Assert.False(result.Success)
        Assert.Equal({"w1", "w2"}, result.Warnings)
        Assert.Equal({"e1"}, result.Errors)
        Assert.Null(result.OutputFile)
        Assert.True(New ADbasicCompileResult(0, "", "").Success)
    End Sub

End Class
