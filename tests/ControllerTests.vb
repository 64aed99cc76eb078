Imports AlreVia.ADtest
Imports AlreVia.Driver

''' <summary>
''' How AlreViaController's start and polling end when the device does not play along.
''' </summary>
Public Class ControllerTests

    <Fact>
    Public Sub AnsweringNoToTheAlreadyBootedQuestionCancelsTheStart()
        ' The device is left booted with a T9 processor before the controller starts.
        Booted(ProcessorType.T9)
        Using controller As New AlreViaController()
            Dim cancelled As Boolean
            ' The handler gets the answer by reference; answering No makes Start raise
            ' StartAbgebrochen.
            AddHandler controller.StartSystemBereitsGebootet, Sub(ByRef answer As DialogResult) answer = DialogResult.No
            AddHandler controller.StartAbgebrochen, Sub() cancelled = True
            controller.Start(1, AlreViaSystemType.GoldII, False)
            Assert.True(cancelled)
            ' A fresh AlreViaSystem still reports T9, so the cancelled start did not boot the
            ' device again.
            Assert.Equal(ProcessorType.T9, New AlreViaSystem(1).ProcessorType)
        End Using
    End Sub

    <Theory>
    <InlineData(3, "Wrong AlreVia-System type selected.")>
    <InlineData(4, "Wrong type of AlreVia-System. Should be GoldII but is ProII which is not supported by ADtest.")>
    Public Sub HardwareOfAnotherTypeEndsTheStartWithAnError(device As Integer, message As String)
        Using controller As New AlreViaController()
            Dim reported As String = Nothing
            AddHandler controller.StartFehler, Sub(text) reported = text
            ' Devices 3 and 4 give two different errors: a general wrong-type message, and one
            ' that names ProII as unsupported.
            StartBehindExtendedMode(controller, AlreViaSystemType.GoldII, device)
            Assert.Equal(message, reported)
        End Using
    End Sub

    <Fact>
    Public Sub TheDriversRestrictedModeIsReported()
        ' The result is false while the key is absent. A Word value of "1" under the Felix service
        ' key makes it true, and the Finally block deletes the key so the registry is left as it
        ' was.
        Assert.False(AlreViaController.AlreviaRestrictedModeEnabled())
        Dim path As String = "SYSTEM\CurrentControlSet\Services\Felix"
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey(path).SetValue("Word", "1")
        Try
            Assert.True(AlreViaController.AlreviaRestrictedModeEnabled())
        Finally
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(path)
        End Try
    End Sub

    <Fact>
    Public Sub AnotherProcessOnTheDeviceStopsPolling()
        Using controller As New AlreViaController()
            Dim connected, processesNotOk As Boolean
            AddHandler controller.StartErfolgreich, Sub() connected = True
            AddHandler controller.ProzesseNichtOk, Sub() processesNotOk = True
            StartBehindExtendedMode(controller, AlreViaSystemType.GoldRevB)
            ' The first tick completes the connection, and the second finds the processes in
            ' order.
            Tick(controller)
            Assert.True(connected)
            Tick(controller)
            Assert.False(processesNotOk)
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "other.T91")
            IO.File.WriteAllText(file, "")
            ' Process 1 is loaded with another file through a separate AlreViaSystem, so the next
            ' tick must raise ProzesseNichtOk. The name other.T91 follows the
            ' processor-plus-process-number naming of process files.
            Call New AlreViaSystem(1).Processes(1).Load(file)
            Tick(controller)
            Assert.True(processesNotOk)
        End Using
    End Sub

End Class
