' Stand-in for the ADbasic compiler (ADbasicCompiler.exe, and ADbasic_C.exe for T12 processors).
'
' NOT the real compiler: a plain replacement that lets src/Compiler run where the real one can't be
' had. It answers /H with its version and the switches it takes, checks the switches that
' ADbasicCompiler.CreateCommandLineArguments sends, reads the source file and writes the process
' file beside it, named as the processes ADtest loads (the process number as the last character of
' an extension that tells the processor). Errors go to stderr with a non-zero exit code, warnings
' to stdout.
Module ADbasicCompiler

    Private ReadOnly Processors As New Dictionary(Of String, String) From {
        {"/P2", "T2"}, {"/P4", "T4"}, {"/P5", "T5"}, {"/P8", "T8"}, {"/P9", "T9"},
        {"/P10", "TA"}, {"/P11", "TB"}, {"/P12", "TC"}, {"/P121", "TC1"}}
    Private ReadOnly Systems As String() = {"/SC", "/SG", "/SGII", "/SL", "/SP", "/SPII", "/SX"}

    Function Main(args As String()) As Integer
        If args.Length = 1 AndAlso args(0) = "/H" Then
            Dim build As Date = File.GetLastWriteTime(GetType(ADbasicCompiler).Assembly.Location)
            Console.WriteLine("ADbasicCompiler Version {0}s {1:dd.MM.yyyy} (stand-in)", GetType(ADbasicCompiler).Assembly.GetName().Version.ToString(3), build)
            Console.WriteLine("Usage: ADbasicCompiler /M|/L /S<system> /P<processor> [process options] ""source""")
            Console.WriteLine("  /M binary, /L library; systems " & String.Join(" ", Systems) & "; processors " & String.Join(" ", Processors.Keys))
            Console.WriteLine("  /ET|/EE trigger timer or external, /PN1-15 process number, /PH|/PL priority, /PL-10..10 low priority level,")
            Console.WriteLine("  /PD<delay>, /O0-2 optimize, /V<version>, /D debug information, /T timing information")
            Return 0
        End If

        ' The source file comes last; on this machine its path may start with a slash too.
        Dim given = args.Where(Function(a) a <> "").ToList()
        If given.Count = 0 Then Return Fail(4, "No source file given.")
        Dim source As String = given.Last().Trim(""""c)
        Dim mode, processor, processNumber As String
        For Each arg In given.Take(given.Count - 1)
            Dim number As Integer
            If arg = "/M" OrElse arg = "/L" Then
                mode = arg
            ElseIf Processors.ContainsKey(arg) Then
                processor = Processors(arg)
            ElseIf arg.StartsWith("/PN") AndAlso Integer.TryParse(arg.Substring(3), number) AndAlso number >= 1 AndAlso number <= 15 Then
                processNumber = If(number = 10, "0", If(number > 10, Chr(Asc("A") + number - 11), CStr(number)))
            ElseIf arg.StartsWith("/PL") AndAlso arg.Length > 3 AndAlso Integer.TryParse(arg.Substring(3), number) Then
                If number < -10 OrElse number > 10 Then Return Fail(4, "Invalid low priority level: " & arg)
            ElseIf (arg.StartsWith("/PD") AndAlso Integer.TryParse(arg.Substring(3), number) AndAlso number > 0) OrElse
                   (arg.StartsWith("/O") AndAlso Integer.TryParse(arg.Substring(2), number) AndAlso number >= 0 AndAlso number <= 2) OrElse
                   (arg.StartsWith("/V") AndAlso Integer.TryParse(arg.Substring(2), number)) OrElse
                   Systems.Contains(arg) OrElse {"/ET", "/EE", "/PH", "/PL", "/D", "/T"}.Contains(arg) Then
                ' Accepted; the stand-in writes them into the process file's header.
            Else
                Return Fail(4, "Unknown switch: " & arg)
            End If
        Next
        If mode Is Nothing OrElse processor Is Nothing Then Return Fail(4, "Expected /M or /L and a processor switch.")
        If Not File.Exists(source) Then Return Fail(2, "Source file not found: " & source)

        Dim lines = File.ReadAllLines(source)
        If Not lines.Any(Function(line) line.Trim().ToUpperInvariant().StartsWith("EVENT:")) Then
            Console.WriteLine(source & ": warning: no EVENT: section")
        End If
        Dim output As String = Path.ChangeExtension(source, If(mode = "/L", "LI" & processor.Substring(1), processor & If(processNumber, "1")))
        File.WriteAllLines(output, {"' ADbasic stand-in process: " & String.Join(" ", given.Take(given.Count - 1))}.Concat(lines))
        Return 0
    End Function

    Private Function Fail(exitCode As Integer, message As String) As Integer
        Console.Error.WriteLine(message)
        Return exitCode
    End Function

End Module
