Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Windows.Forms.Design
Imports AlreVia.Compiler
Imports AlreVia
Imports AlreVia.Driver

''' <summary>
''' Example: each job of the AlreVia driver library and of the compiler front end, called as a
''' program would call them. Argument: the folder of the ADbasic compiler.
''' </summary>
Module Program

    Sub Main(args As String())
        ' CreateDirectory does nothing when the folder already exists, so a second run overwrites
        ' the files of the first.
        Dim work As String = Path.Combine(Path.GetTempPath(), "alrevia-example")
        Directory.CreateDirectory(work)

        ' The devices the driver knows, and the first one booted with a T11.
        Console.WriteLine("Devices: " & String.Join(", ", AlreViaSystem.ConfiguredDevices))
        Dim system As New AlreViaSystem(1)
        ' The same T11 is the compiler's Processor below, so the compiled binary targets the
        ' booted processor.
        system.Boot(ProcessorType.T11)
        Console.WriteLine("Communication: " & system.TestCommunication().ToString())
        With system.ProcessorInfo
            Console.WriteLine("Processor: {0}, tick length {1}, frequency {2}", .Type, .TickLength, .Frequency)
            For Each memory In .ValidMemoryTypes
                Console.WriteLine("Free memory {0}: {1} bytes", memory, system.GetFreeMemory(memory))
            Next
        End With

        ' A process: compiled by the ADbasic compiler, then loaded, started, stopped and cleared.
        Dim compiler As New ADbasicCompiler() With {.CompilerPath = args(0), .Processor = ProcessorType.T11, .HardwareSystemType = HardwareSystemType.AlreViaGoldII}
        ' Version and BuildDate each start the compiler once with /H, using ADbasicCompiler.exe
        ' under args(0) because the Processor setter picks that file for T11. A nonzero exit code
        ' throws, and output without the version line throws ArgumentOutOfRangeException.
        Console.WriteLine("Compiler: version {0}, built {1}", compiler.Version, compiler.BuildDate)
        Dim source As String = Path.Combine(work, "example.bas")
        File.WriteAllLines(source, {"EVENT:", "  Par_1 = Par_1 + 1"})
        ' Process number 1 is the one loaded, started and queried as Processes(1) below, and the
        ' delay given here is the Delay printed after the start.
        Dim options As New ADbasicProcessOptions(processNumber:=1, initialProcessDelay:=30000)
        ' Defaults and initializer give "/M /SGII /P11", then the process options, then the quoted
        ' source path. Success is true only for exit code 0.
        Dim result = compiler.Compile(source, options)
        ' ADbasicCompileResult.OutputFile always returns Nothing, so the binary's name is built
        ' from the source path: example.bas becomes example.TB1.
        Console.WriteLine("Compiled: success {0}, output file {1}", result.Success, Path.ChangeExtension(source, ".TB1"))
        Dim missing = compiler.Compile(Path.Combine(work, "missing.bas"), options)
        ' Errors holds one entry per stderr line, and even empty stderr splits into one empty
        ' string, so Errors(0) exists here.
        Console.WriteLine("Compiled a missing file: success {0}, error ""{1}""", missing.Success, missing.Errors(0).Trim())
        Dim makefile As String = Path.Combine(work, "example.mak")
        compiler.CreateMakefile(source, options, makefile)
        ' The file holds one "all:" rule with a tab, the quoted compiler path and the same
        ' arguments as Compile. It ends in a line feed, so Write still ends the console line.
        Console.Write("Make file: " & File.ReadAllText(makefile))

        ' Loads the binary compiled above by its derived .TB1 name.
        system.Processes.Load(Path.ChangeExtension(source, ".TB1"))
        system.Processes(1).Start()
        Console.WriteLine("Process 1: {0}, delay {1}, workload {2} %", system.Processes(1).Info.Status, system.Processes(1).Info.Delay, system.Workload)
        system.Processes(1).Stop()
        Console.WriteLine("Process 1: {0}", system.Processes(1).Info.Status)
        system.Processes(1).Clear()
        Console.WriteLine("Process 1: {0}", system.Processes(1).Info.Status)

        ' Global variables, single and as arrays.
        system.Pars(1).Value = 42
        system.Pars(2).Value = -7
        system.FPars(1).Value = 2.5F
        ' FPar_2 is written through the Double property and read back below through the Double
        ' array call, while FPar_1 stays Single on both sides.
        system.FPars(2).ValueAsDouble = Math.PI
        Console.WriteLine("Par_1..2: {0}; FPar_1: {1}; FPar_2: {2}", String.Join(" ", system.Pars.GetAsArray(1, 2)), system.FPars(1).Value, system.FPars.GetAsArrayDouble(2, 1)(0))

        ' Data arrays of two types, a string array, and an array saved to a file and loaded back.
        system.Datas(1).Create(TypeCode.Int32, 4, Data.CreateDataLocation.T11DM)
        system.Datas(1).SetAsInt32(New Integer() {10, 20, 30, 40})
        system.Datas(2).Create(TypeCode.Double, 4, Data.CreateDataLocation.T11DM)
        system.Datas(2).SetAsDouble(New Double() {0.5, 1.5, 2.5, 3.5})
        ' Data_2 holds Doubles but is read back as Single here.
        Console.WriteLine("Data_1: {0}; Data_2 as Single: {1}", String.Join(" ", system.Datas(1).GetAsInt32()), String.Join(" ", system.Datas(2).GetAsSingle()))
        system.Datas(3).Create(TypeCode.String, 32, Data.CreateDataLocation.T11DM)
        system.Datas(3).SetAsString("Hello AlreVia")
        Console.WriteLine("Data_3: {0} ({1} characters)", system.Datas(3).GetAsString(), system.Datas(3).StringLength)
        Dim dataFile As String = Path.Combine(work, "data1.txt")
        system.Datas(1).SaveToFile(1, 4, dataFile)
        ' Data_4 gets the same Int32 type and 4 elements as the saved Data_1 before loading the
        ' file into it.
        system.Datas(4).Create(TypeCode.Int32, 4, Data.CreateDataLocation.T11DM)
        system.Datas(4).LoadFromFile(1, TypeCode.Int32, dataFile)
        Console.WriteLine("Data_4 loaded from {0}: {1}", dataFile, String.Join(" ", system.Datas(4).GetAsInt32()))

        ' A fifo.
        Dim fifo = system.Fifos(5)
        fifo.Create(TypeCode.Int32, 8, Data.CreateDataLocation.T11DM)
        fifo.SetAsInt32(New Integer() {1, 2, 3})
        Console.WriteLine("Fifo 5: count {0}, free {1}, first two {2}", fifo.Count, fifo.Free, String.Join(" ", fifo.GetAsInt32(2)))
        fifo.Clear()
        Console.WriteLine("Fifo 5 cleared: count {0}", fifo.Count)

        ' A refused call, and its error text in English and German.
        Try
            ' Only process 1 was loaded, so starting process 2 is the refused call.
            system.Processes(2).Start()
        Catch ex As AlreViaSystemException
            Console.WriteLine("Refused: " & ex.Message)
            ' Language is set through the type, not the instance, so the switch holds for the
            ' whole program until it is reset to English right after.
            AlreViaSystem.Language = AlreViaSystem.LanguageId.German
            Console.WriteLine("German: " & AlreViaSystemException.GetErrorText(ex.ErrorNumber))
            AlreViaSystem.Language = AlreViaSystem.LanguageId.English
        End Try

        ' The DLL debug mode.
        Tools.DllDebugModeEnable(Path.Combine(work, "debug.log"), 100000)
        Console.WriteLine("DLL debug mode: " & Tools.isDllDebugModeEnabled())
        Tools.DllDebugModeDisable()
        Console.WriteLine("DLL debug mode: " & Tools.isDllDebugModeEnabled())

        ' DataTypes' conversions.
        Console.WriteLine("TypeCode.Double is {0}; AlreViaType.Long is {1}", DataTypes.TypeCodeToAlreViaType(TypeCode.Double), DataTypes.AlreViaTypeToTypeCode(DataTypes.AlreViaType.Long))

        ' The design-time editor of DeviceNumber, with this program in the forms designer's place.
        Dim editor = CType(TypeDescriptor.GetProperties(system)("DeviceNumber").GetEditor(GetType(UITypeEditor)), UITypeEditor)
        ' EditValue gets Nothing as its context and the DesignerHost as its provider, so an editor
        ' asking for IWindowsFormsEditorService gets this host. Its DropDownControl then makes the
        ' pick without a window.
        Console.WriteLine("Device number picked in the editor: {0}", editor.EditValue(Nothing, New DesignerHost(), system.DeviceNumber))
    End Sub

    ''' <summary>
    ''' The designer's part: it drops the editor's control down and the user picks the last device.
    ''' </summary>
    Private Class DesignerHost
        Implements IServiceProvider, IWindowsFormsEditorService

        Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
            ' Only the editor service is offered, and any other service request gets Nothing.
            Return If(serviceType Is GetType(IWindowsFormsEditorService), Me, Nothing)
        End Function

        Public Sub DropDownControl(control As Control) Implements IWindowsFormsEditorService.DropDownControl
            ' Single throws unless the dropped control has exactly one DeviceComboBox among its
            ' direct children.
            Dim box = control.Controls.OfType(Of AlreVia.ADtools.DeviceComboBox)().Single()
            ' Picks the last device. With an empty list the index becomes -1 and nothing is
            ' selected.
            box.SelectedIndex = box.Items.Count - 1
        End Sub

        ''' <summary>
        ''' Nothing to close, since DropDownControl never opens a window.
        ''' </summary>
        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub

        Public Function ShowDialog(dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            ' Unlike the drop-down, a dialog is really shown and blocks until the user closes it.
            Return dialog.ShowDialog()
        End Function
    End Class

End Module
