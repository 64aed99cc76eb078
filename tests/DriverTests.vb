Imports System.IO
Imports AlreVia.Driver

''' <summary>
''' The driver's jobs through AlreViaSystem against the device stand-in (stubs/alrevia), and the
''' errors it reports.
''' </summary>
Public Class DriverTests

    ''' <summary>
    ''' Writes an empty file named "standin" plus the given extension into the temp folder and
    ''' returns its path. The tests rely only on the extension, and each call overwrites the same
    ''' file.
    ''' </summary>
    Private Shared Function ProcessFile(extension As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "standin" & extension)
        IO.File.WriteAllText(file, "")
        Return file
    End Function

    <Fact>
    Public Sub BootReportsTheProcessorOfTheBootFile()
        ' Device 5 has not been booted here, so the check reports CommunicationError. After Booted
        ' on device 1, the same check reports Ok.
        Assert.Equal(CommunicationState.CommunicationError, New AlreViaSystem(5).TestCommunication())
        Dim system = Booted(ProcessorType.T11)
        Assert.Equal(CommunicationState.Ok, system.TestCommunication())
        Assert.Equal(ProcessorType.T11, system.ProcessorInfo.Type)
        Assert.Equal(300000000.0, system.ProcessorInfo.Frequency.Value)
        ' The tick length is the inverse of the frequency: 1 / 300,000,000 Hz = 3.33333333333333
        ' ns, shown to 15 significant digits. Replace lets the assertion pass under a culture that
        ' writes a decimal comma.
        Assert.Equal("3.33333333333333 ns", system.ProcessorInfo.TickLength.ToString(Driver.TimeSpan.PrefixFormat.Nanoseconds).Replace(",", "."))
    End Sub

    <Fact>
    Public Sub TheDeviceListHoldsTheConfiguredDevices()
        ' The configured devices are numbered 1 to 8. Device 2 is set up for TCP/IP, so
        ' GetMacAddress returns its six bytes and fills the ByRef ip with the loopback address.
        Assert.Equal({1, 2, 3, 4, 5, 6, 7, 8}, AlreViaSystem.ConfiguredDevices)
        Assert.Equal(DeviceConnectionType.TcpIP, ADtools.DeviceComboBox.GetConnectionType(2))
        Dim ip As String = ""
        Assert.Equal({2, 0, 0, 0, 0, 2}, New AlreViaSystem(2).GetMacAddress(ip).Select(Function(b) CInt(b)))
        Assert.Equal("127.0.0.1", ip)
    End Sub

    <Fact>
    Public Sub CreatingAnArrayUsesFreeMemory()
        Dim system = Booted(ProcessorType.T11)
        Dim free As Integer = system.GetFreeMemory(MemoryTypes.Type.DM)
        system.Datas(7).Create(TypeCode.Int32, 1000, Data.CreateDataLocation.T11DM)
        ' A length of 1000 costs 1001 Int32 elements of 4 bytes, one more than the length: the
        ' free DM memory drops by 4004.
        Assert.Equal(free - 1001 * 4, system.GetFreeMemory(MemoryTypes.Type.DM))
        ' Asking a T11 for its CM memory is refused with the driver's exception rather than a
        ' zero.
        Assert.Throws(Of AlreViaSystemException)(Function() system.GetFreeMemory(MemoryTypes.Type.CM))
    End Sub

    <Fact>
    Public Sub AProcessRunsStopsAndIsCleared()
        Dim system = Booted(ProcessorType.T11)
        system.Processes(2).Load(ProcessFile(".TB2"))
        system.Processes(2).Start()
        Dim info = system.Processes(2).Info
        Assert.Equal(ProcessStatus.Running, info.Status)
        Assert.Equal(ProcessTriggerSource.Timer, info.TriggerSource)
        ' With no delay set, the process runs every 1 ms, which at the T11's 300 MHz is 300,000
        ' ticks.
        Assert.Equal("1 ms", info.Delay.ToString())
        Assert.True(system.Workload > 0)
        system.Processes(2).Delay = 600000
        ' The frequency is the processor clock over the delay: 300,000,000 / 600,000 = 500 Hz.
        Assert.Equal(500.0, system.Processes(2).Info.Frequency.Value)
        system.Processes(2).Stop()
        Assert.Equal(ProcessStatus.Stopped, system.Processes(2).Info.Status)
        ' Only process 2 was running, so stopping it brings the workload back to zero.
        Assert.Equal(0, system.Workload)
        system.Processes(2).Clear()
        Assert.Equal(ProcessStatus.NotLoaded, system.Processes(2).Info.Status)
    End Sub

    <Fact>
    Public Sub ARefusedCallReportsTheDevicesErrorText()
        Dim system = Booted(ProcessorType.T9)
        ' Process 3 was never loaded. The exception's message is the device's text followed by its
        ' error number, and its Data carries the process number under "Process number".
        Dim ex = Assert.Throws(Of AlreViaSystemException)(Sub() system.Processes(3).Start())
        Assert.Equal("The process is not loaded. (Error number 114)", ex.Message)
        Assert.Equal(3, ex.Data("Process number"))
        ' Language is shared by every system, so the Finally puts it back to English before any
        ' later assertion or test reads an error text.
        AlreViaSystem.Language = AlreViaSystem.LanguageId.German
        Try
            Assert.Equal("Der Prozess ist nicht geladen.", AlreViaSystemException.GetErrorText(114))
        Finally
            AlreViaSystem.Language = AlreViaSystem.LanguageId.English
        End Try
        Assert.Equal("Unknown Error Code", AlreViaSystemException.GetErrorText(99999))
        ' The missing file is reported as a FileNotFoundException, not as a device error.
        Assert.Throws(Of FileNotFoundException)(Sub() system.Processes(1).Load(Path.Combine(Path.GetTempPath(), "missing.T91")))
        ' The file exists, so this failure comes from the driver. By the last-character rule, the
        ' extension .T92 names process 2, not the process 1 it is loaded into.
        Assert.Throws(Of AlreViaSystemException)(Sub() system.Processes(1).Load(ProcessFile(".T92")))
    End Sub

    <Fact>
    Public Sub ParametersKeepWhatWasWritten()
        Dim system = Booted(ProcessorType.T12)
        system.Pars(5).Value = 42
        system.Pars(6).Value = -7
        ' GetAsArray(5, 2) reads two parameters starting at number 5.
        Assert.Equal({42, -7}, system.Pars.GetAsArray(5, 2))
        system.FPars(80).ValueAsDouble = 1.0 / 3
        Assert.Equal(1.0 / 3, system.FPars(80).ValueAsDouble)
        ' ValueAsDouble returns 1/3 exactly, while GetAsArray returns Single values, so it holds
        ' 1/3 rounded to single precision.
        Assert.Equal(CSng(1.0 / 3), system.FPars.GetAsArray(80, 1)(0))
        ' Parameters are numbered 1 to 80 outside the extended mode, so 81 is refused when the
        ' list is indexed.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() system.Pars(81))
    End Sub

    <Fact>
    Public Sub DataArraysConvertBetweenTypes()
        Dim system = Booted(ProcessorType.T11)
        Dim data = system.Datas(10)
        data.Create(TypeCode.Single, 4, Data.CreateDataLocation.T11DM)
        ' Int32 values written into a Single array are converted; the array's own type stays
        ' Single.
        data.SetAsInt32(New Integer() {1, 2, 3, 4})
        Assert.Equal(TypeCode.Single, data.DataType)
        Assert.Equal(4, data.Length)
        ' The start index 2 counts from the first element, so elements 2 and 3 hold 2 and 3.
        ' FirstArrayIndex.Zero shapes only the returned array.
        Assert.Equal(New Single() {2, 3}, data.GetAsSingle(2, 2, FirstArrayIndex.Zero))
        data.SetAsDouble(3, 1, New Double() {2.75})
        ' 2.75 read back as Int32 gives 2: the conversion drops the fraction instead of rounding
        ' to 3.
        Assert.Equal(2, data.GetAsInt32(3, 1, FirstArrayIndex.Zero)(0))
        ' Elements 4 and 5 are asked for, but the array ends at element 4.
        Assert.Throws(Of AlreViaSystemException)(Function() data.GetAsInt32(4, 2, FirstArrayIndex.Zero))
        Assert.False(system.Datas(11).Exists)
        ' An array that was never created reports Exists as False, and reading it throws.
        Assert.Throws(Of AlreViaSystemException)(Function() system.Datas(11).GetAsInt32())
    End Sub

    <Fact>
    Public Sub StringArraysHoldText()
        Dim system = Booted(ProcessorType.T11)
        Dim text = system.Datas(12)
        text.Create(TypeCode.String, 20, Data.CreateDataLocation.T11DM)
        ' A freshly created string array has no text yet, so reading it throws until SetAsString
        ' has run.
        Assert.Throws(Of AlreViaSystemException)(Function() text.GetAsString())
        text.SetAsString("")
        Assert.Equal("", text.GetAsString())
        text.SetAsString("AlreVia")
        Assert.Equal("AlreVia", text.GetAsString())
        ' A count of 5 returns the 4 characters "Alre", so one place of the count goes to the end
        ' of the string.
        Assert.Equal("Alre", text.GetAsString(5))
        ' 21 characters do not fit the 20 places created for the array.
        Assert.Throws(Of AlreViaSystemException)(Sub() text.SetAsString(New String("x"c, 21)))
        system.Datas(13).Create(TypeCode.Int32, 2, Data.CreateDataLocation.T11DM)
        ' GetAsString is refused on an Int32 array, and on array 18, which does not exist.
        Assert.Throws(Of AlreViaSystemException)(Function() system.Datas(13).GetAsString())
        Assert.Throws(Of AlreViaSystemException)(Function() system.Datas(18).GetAsString())
    End Sub

    <Fact>
    Public Sub AnArraySavedToAFileLoadsBack()
        Dim system = Booted(ProcessorType.T11)
        Dim file As String = Path.Combine(Path.GetTempPath(), "standin-data.txt")
        system.Datas(14).Create(TypeCode.Int32, 3, Data.CreateDataLocation.T11DM)
        system.Datas(14).SetAsInt32(New Integer() {5, -6, 7})
        system.Datas(14).SaveToFile(1, 3, file)
        system.Datas(14).SaveToFile(2, 1, file, FileMode.Append)
        ' SaveToFile(start, count, file) writes one value per line. The Append call adds element
        ' 2, -6, after the three lines of the first save.
        Assert.Equal({"5", "-6", "7", "-6"}, IO.File.ReadAllLines(file))
        system.Datas(15).Create(TypeCode.Single, 5, Data.CreateDataLocation.T11DM)
        system.Datas(15).LoadFromFile(2, TypeCode.Single, file)
        ' The four lines are loaded starting at element 2, so element 1 keeps its initial 0.
        Assert.Equal(New Single() {0, 5, -6, 7, -6}, system.Datas(15).GetAsSingle())
        ' This call differs from the one that worked in its type, Int32, and in its start, 3, from
        ' which four lines would end at element 6 of an array of five.
        Assert.Throws(Of AlreViaSystemException)(Sub() system.Datas(15).LoadFromFile(3, TypeCode.Int32, file))
    End Sub

    <Fact>
    Public Sub AFifoPassesValuesInOrder()
        Dim system = Booted(ProcessorType.T11)
        Dim fifo = system.Fifos(16)
        fifo.Create(TypeCode.Int32, 3, Data.CreateDataLocation.T11DM)
        fifo.SetAsInt32(New Integer() {1, 2})
        ' Of the fifo's 3 places, the two values written fill 2 and leave 1 free.
        Assert.Equal(2, fifo.Count)
        Assert.Equal(1, fifo.Free)
        ' Reading takes the oldest value first and removes it, which leaves 2 in the fifo.
        Assert.Equal({1}, fifo.GetAsInt32(1))
        fifo.SetAsInt32(New Integer() {3, 4})
        ' 2, 3 and 4 fill all three places, so a fourth value is refused instead of overwriting.
        Assert.Throws(Of AlreViaSystemException)(Sub() fifo.SetAsInt32(5))
        Assert.Equal({2, 3, 4}, fifo.GetAsInt32())
        fifo.SetAsInt32(9)
        fifo.Clear()
        Assert.Equal(0, fifo.Count)
        system.Datas(17).Create(TypeCode.Int32, 3, Data.CreateDataLocation.T11DM)
        ' A plain array created under number 17 is refused when used as a fifo; its message begins
        ' with the device's text.
        Dim ex = Assert.Throws(Of AlreViaSystemException)(Function() system.Fifos(17).Count)
        Assert.StartsWith("The global array is not a fifo.", ex.Message)
    End Sub

    <Fact>
    Public Sub TheDllDebugModeIsSwitchedOnAndOff()
        Dim file As String = Path.Combine(Path.GetTempPath(), "standin-debug.log")
        Assert.False(Tools.isDllDebugModeEnabled())
        ' The debug mode is global. The Finally switches it off even when an assertion fails,
        ' which also lets the log be read below.
        Tools.DllDebugModeEnable(file, 1000)
        Try
            Assert.True(Tools.isDllDebugModeEnabled())
            ' Enabling twice without disabling in between is refused.
            Assert.Throws(Of InvalidOperationException)(Sub() Tools.DllDebugModeEnable(file, 1000))
            Booted(ProcessorType.T9)
        Finally
            Tools.DllDebugModeDisable()
        End Try
        Assert.False(Tools.isDllDebugModeEnabled())
        ' The boot done while the mode was on has been written to the log.
        Assert.Contains("e_ADboot device 1: adwins9.btl", IO.File.ReadAllText(file))
        ' A log path of 256 characters is refused as out of range.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() Tools.DllDebugModeEnable(New String("p"c, 256), 1000))
        Assert.Equal(1, Tools.GetDllReferenceCount())
    End Sub

End Class

''' <summary>
''' Programs a T12_1 bootloader on device 1 and checks what it reads back.
''' </summary>
Public Class BootloaderTests

    <Fact>
    Public Sub TheBootloaderProgramsTheFlashAndReadsItBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), "standin-boot.bin")
        Dim bytes As Byte() = {1, 2, 3, 4, 5, 6, 7, 8}
        IO.File.WriteAllBytes(file, bytes)
        Dim folder As String = Directory.GetCurrentDirectory()
        ' The bootloader's process file is looked for in the current folder.
        Directory.SetCurrentDirectory(Environment.GetEnvironmentVariable("STUBS"))
        Try
            Dim loader = New AlreViaSystem(1).Bootloader(ProcessorType.T12_1)
            Dim content As New BootloaderInterface.BootloaderContent() With {.Enabled = True, .ReadBackAllowed = True}
            content.BootloaderItems(0).Filename = file
            loader.Program(content)
            loader.Enable(True)
            Assert.True(loader.GetBootloaderAvailable())
            Dim back = loader.Readback(True)
            Assert.Equal(file, back.BootloaderItems(0).Filename)
            ' Readback(True) returns the file's bytes, path and last write time from the flash.
            ' The unused second item comes back with an empty name.
            Assert.Equal(bytes, back.BootloaderItems(0).Binfile)
            Assert.Equal(IO.File.GetLastWriteTime(file), back.BootloaderItems(0).LastWriteTime)
            Assert.Equal("", back.BootloaderItems(1).Filename)
            content.BootloaderItems(0).Filename = ""
            content.BootloaderItems(1).Filename = file
            loader.Program(content)
            ' After the file moves from item 0 to item 1, the bootloader is programmed again and
            ' still reads back as enabled.
            Assert.True(loader.Readback(False).Enabled)
        Finally
            Directory.SetCurrentDirectory(folder)
        End Try
    End Sub

End Class
