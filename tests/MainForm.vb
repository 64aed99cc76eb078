Imports System.IO
Imports AlreVia.ADtest
Imports AlreVia.Controls
Imports AlreVia.Driver

''' <summary>
''' ADtest's main window as the program makes it, started on the device stand-in behind the driver's
''' extended-mode check.
''' </summary>
Friend Module MainForm

    ''' <summary>
    ''' The program's own instance, shown without the warning and boot dialog of its Shown event.
    ''' </summary>
    Friend Function NewMainForm() As HauptForm
        Global.AlreVia.My.MyProject.Forms.HauptForm = Nothing
        Dim form As HauptForm = Global.AlreVia.My.MyProject.Forms.HauptForm
        RemoveHandler form.Shown, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), form, "HauptForm_Shown"), EventHandler)
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Start boots the device and stops at Processes(11).Load, which only the extended mode takes.
    ''' From there the test loads and starts the type's processes itself, as Start would.
    ''' </summary>
    Friend Sub StartBehindExtendedMode(controller As AlreViaController, type As AlreViaSystemType, Optional device As Integer = 1)
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() controller.Start(device, type, False))
        SetExtendedMode(True)
        Dim system As AlreViaSystem = GetMember(controller, "alreviaSystem")
        Dim name As String = If(type = AlreViaSystemType.GoldRevB, "Gold", If(type = AlreViaSystemType.Light16RevB, "Light16", If(type = AlreViaSystemType.XA20RevA, "XA20", type.ToString())))
        For Each kind In {"adtest", "adtestlow", "adtestKalibrierung"}
            For Each file In Directory.GetFiles(Path.Combine(Environment.GetEnvironmentVariable("STUBS"), "processes"), kind & name & ".*")
                system.Processes.Load(file)
            Next
        Next
        system.Processes(11).Start()
        SetMember(controller, "aktuellerZustand", 2)
        Tick(controller)
    End Sub

    Friend Function Started(type As AlreViaSystemType, Optional device As Integer = 1) As HauptForm
        Dim form = NewMainForm()
        ' The boot dialog asks before it boots a device that already answers; the test says yes.
        Dim bootForm As BootForm = GetMember(form, "bootFenster")
        RemoveHandler form.alreviaController.StartSystemBereitsGebootet, AddressOf bootForm.StartSystemBereitsGebootet
        AddHandler form.alreviaController.StartSystemBereitsGebootet, Sub(ByRef answer As DialogResult) answer = DialogResult.Yes
        StartBehindExtendedMode(form.alreviaController, type, device)
        Tick(form.alreviaController)
        Return form
    End Function

    ''' <summary>
    ''' The user types a voltage into an analog output and presses Enter.
    ''' </summary>
    Friend Sub TypeVolts(channel As AnalogIoChannel, volts As String)
        channel.SpannungTextBox.Text = volts
        CallMember(channel.SpannungTextBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' The user clicks a button, shown or not.
    ''' </summary>
    Friend Sub Click(button As Control)
        CallMember(button, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The user clicks the switch of a digital channel.
    ''' </summary>
    Friend Sub ClickSwitch(channel As DioChannel)
        CallMember(channel, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 7, channel.Height - 10, 0))
    End Sub

    ''' <summary>
    ''' One tick of the controller's one-second timer.
    ''' </summary>
    Friend Sub Tick(controller As AlreViaController)
        CallMember(controller, "AlreViaTimer_Tick", Nothing, EventArgs.Empty)
    End Sub

End Module
