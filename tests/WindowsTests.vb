Imports AlreVia.ADtest
Imports AlreVia.Driver

''' <summary>
''' ADtest's other windows: extensions, system info, about, the boot dialog and closing.
''' </summary>
Public Class WindowsTests

    <Fact>
    Public Sub TheExtensionsOfEachTypeTheBootDialogOffersAreLoaded()
        Using controller As New AlreViaController()
            ' Distinct keeps the order of first appearance, giving the five system types of the
            ' boot dialog.
            Dim types = controller.Erweiterungen.Select(Function(e) e.AlreViaSystemType).Distinct()
            Assert.Equal(New AlreViaSystemType() {AlreViaSystemType.GoldII, AlreViaSystemType.GoldRevB, AlreViaSystemType.GoldIII, AlreViaSystemType.Light16RevB, AlreViaSystemType.XA20RevA}, types.ToArray())
            ' No extension counts as installed before a device is started.
            Assert.All(controller.Erweiterungen, Sub(e) Assert.False(e.Installiert))
        End Using
    End Sub

    <Fact>
    Public Sub ManagingExtensionsRebuildsTheMainWindow()
        Using form = Started(AlreViaSystemType.GoldII)
            Dim manage As ErweiterungenVerwaltenForm = GetMember(form, "erweiterungenVerwaltenFenster")
            manage.UpdateAlreViaSystemType(AlreViaSystemType.GoldII)
            manage.Show()
            Dim shown = manage.TableLayoutPanel1.Controls.OfType(Of ErweiterungAnzeige)().Where(Function(entry) entry.Visible).ToList()
            ' For a GoldII, the manage window shows 10 extensions, and the analog outputs start
            ' with 2 channels.
            Assert.Equal(10, shown.Count)
            Assert.Equal(2, form.Aout.NumberOfChannels)
            shown.Single(Function(entry) entry.AnzeigeLabel.Text = "DA 8").InstalliertCheckBox.Checked = True
            manage.Close()
            ' Checking "DA 8" takes effect when the window closes, which rebuilds the analog
            ' outputs with 8 channels.
            Assert.Equal(8, form.Aout.NumberOfChannels)
        End Using
    End Sub

    <Fact>
    Public Sub SystemInfoShowsProcessorMemoryAndExtensions()
        ' The XA20 rev A is started on device 6, whose processor reads as T12.1.
        Using form = Started(AlreViaSystemType.XA20RevA, 6)
            Dim info As InfoForm = GetMember(form, "infoFenster")
            info.AnzeigeAktualisieren(form.alreviaController)
            Assert.Equal("T12.1", info.CpuInfoEintrag.Wert)
            Assert.Equal("256 KiB", info.PmLocalInfoEintrag.Wert)
            Assert.Equal("512 MiB", info.DramExternInfoEintrag.Wert)
            Dim installed = form.alreviaController.Erweiterungen.Where(Function(e) e.Installiert).Select(Function(e) CInt(e.Typ))
            ' The installed extensions are listed by their type codes, in the order the controller
            ' keeps them.
            Assert.Equal({&H1, &H10, &H40, &H80, &H1000, &H800000}, installed)
        End Using
    End Sub

    <Fact>
    Public Sub AGoldIIInstallsTheCanExtensionsItReports()
        Using form = Started(AlreViaSystemType.GoldII, 8)
            ' The GoldII on device 8 reports its three CAN extensions, and exactly these are
            ' marked installed.
            Dim installed = form.alreviaController.Erweiterungen.Where(Function(e) e.Installiert).Select(Function(e) e.Typ)
            Assert.Equal({ErweiterungsTyp.GoldIICan, ErweiterungsTyp.GoldIICanType, ErweiterungsTyp.GoldIICanLS}, installed.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsAttributes()
        ' The suffix passed to About does not show in the window's title.
        Using form = NewMainForm(), about As New About(form, " BETA")
            about.Show()
            Assert.Equal("About ADtest", about.Text)
            Assert.Equal("ADtest", about.labTitle.Text)
            Assert.Equal("Test tool for AlreVia measurement hardware", about.labDescription.Text)
            Assert.Contains("Pelrolin", about.labCopyright.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheBootDialogShowsEachTypeItOffers()
        Using boot As New BootForm()
            boot.Show()
            For Each button In {boot.GoldIIIRadioButton, boot.GoldIIRadioButton, boot.GoldRadioButton, boot.Light16RadioButton, boot.XA20RadioButton1}
                ' The picture is cleared before each click, so the assertion sees the image set by
                ' that click alone.
                boot.AlreViaSystemPictureBox.Image = Nothing
                Click(button)
                Assert.NotNull(boot.AlreViaSystemPictureBox.Image)
            Next
            Assert.Equal(1, boot.DeviceComboBox1.DeviceNumber)
            ' The cancel state is set before the Using disposes the dialog.
            boot.SetAktuellenZustand(BootForm.Zustand.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowRebootsTheDevice()
        Dim form = Started(AlreViaSystemType.GoldII)
        ' Starting the GoldII created array 2 on device 1.
        Assert.True(New AlreViaSystem(1).Datas(2).Exists)
        form.Close()
        Assert.False(DirectCast(GetMember(form.alreviaController, "alreviaTimer"), Timer).Enabled)
        ' Closing stops the controller's timer and reboots the device, which removes array 2 but
        ' still answers Ok.
        Assert.False(New AlreViaSystem(1).Datas(2).Exists)
        Assert.Equal(CommunicationState.Ok, New AlreViaSystem(1).TestCommunication())
    End Sub

End Class
