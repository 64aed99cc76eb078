Imports AlreVia.ADtest
Imports AlreVia.Controls

''' <summary>
''' ADtest's jobs through HauptForm and AlreViaController on the device stand-in.
''' </summary>
Public Class ADtestTests

    ''' <summary>
    ''' Only the start of the title is compared, so "ADtest - Gold" for GoldRevB would also match a
    ''' Gold II or Gold III title; the other rows tell those types apart.
    ''' </summary>
    <Theory>
    <InlineData(AlreViaSystemType.GoldIII, "ADtest - Gold III")>
    <InlineData(AlreViaSystemType.GoldII, "ADtest - Gold II")>
    <InlineData(AlreViaSystemType.GoldRevB, "ADtest - Gold")>
    <InlineData(AlreViaSystemType.Light16RevB, "ADtest - Light16")>
    <InlineData(AlreViaSystemType.XA20RevA, "ADtest - X-A20-M1")>
    Public Sub EachTypeBootsToConnected(type As AlreViaSystemType, title As String)
        Using form = Started(type)
            Assert.Equal("Connected", form.InfoToolStripStatusLabel.Text)
            Assert.Equal(type, form.alreviaController.AlreViaSystemTypeAktuell)
            Assert.StartsWith(title, form.Text)
            ' The Light16 digital panel is visible for Light16RevB and hidden for the other four
            ' types.
            Assert.Equal(type = AlreViaSystemType.Light16RevB, form.DioLight16.Visible)
        End Using
    End Sub

End Class

Public Class ADtestIoTests

    <Fact>
    Public Sub AnAnalogOutputReadsBackOnItsInputs()
        Using form = Started(AlreViaSystemType.GoldII)
            ' A voltage on analog output 1 must show on inputs 1 and 9 after one tick, while input
            ' 2 stays at 0 V.
            TypeVolts(form.Aout.AoutKanal1, "5")
            Tick(form.alreviaController)
            Assert.Equal(5.0, form.Ain.AinKanal1.Voltage, 3)
            Assert.Equal(5.0, form.Ain.AinKanal9.Voltage, 3)
            Assert.Equal(0.0, form.Ain.AinKanal2.Voltage, 3)
            TypeVolts(form.Aout.AoutKanal1, "2")
            ' Worked: 2 V at PGA gain 4 is 8 V of the ±10 V range at 18 bits, so 131072 + 0.8 ×
            ' 131072 ≈ 235929 digits. The voltage still reads 2 V because the gain is divided back
            ' out.
            form.AnalogInputsPGAGainToolStripMenuItem.DropDownItems.OfType(Of PgaToolStripMenuItem).Single(Function(item) item.PgaGain = 4).PerformClick()
            Tick(form.alreviaController)
            Assert.InRange(form.Ain.AinKanal1.ValueInDigits, 235929 - 16, 235929 + 16)
            Assert.Equal(2.0, form.Ain.AinKanal1.Voltage, 3)
        End Using
    End Sub

    <Fact>
    Public Sub TheAdcMenuChoosesTheResolutionOfTheInputs()
        Using form = Started(AlreViaSystemType.GoldRevB)
            Dim items = form.ADCToolStripMenuItem.DropDownItems.OfType(Of AdcToolStripMenuItem)
            ' With nothing driving input 1, the reading sits at half the range: 8192 of 2^14
            ' digits, then 32768 of 2^16 after switching to 16 bits.
            items.Single(Function(item) item.ResolutionInBit = 14).PerformClick()
            Tick(form.alreviaController)
            Assert.Equal(8192, form.Ain.AinKanal1.ValueInDigits)
            items.Single(Function(item) item.ResolutionInBit = 16).PerformClick()
            Tick(form.alreviaController)
            Assert.Equal(32768, form.Ain.AinKanal1.ValueInDigits)
        End Using
    End Sub

    <Fact>
    Public Sub DigitalOutputsReadBackOnPortsSetToOutput()
        Using form = Started(AlreViaSystemType.GoldII)
            ' Byte 1 becomes an output and its channel 3 is switched on. That is bit 8 + 3 = 11 of
            ' the 32-bit value, &H800. Byte 0 gets &HFF but stays an input, so none of its bits
            ' read back.
            Click(form.Dio32.DIO8Byte1.IoButtonOut.RichtungButton)
            ClickSwitch(form.Dio32.DIO8Byte1.Kanal3)
            form.Dio32.DIO8Byte0.OutputValue = &HFF
            Tick(form.alreviaController)
            Assert.Equal(&H800, form.Dio32.InputValue)
        End Using
    End Sub

    <Fact>
    Public Sub Light16OutputsReadBackOnItsInputs()
        Using form = Started(AlreViaSystemType.Light16RevB)
            ' Switching DigOut2 on must read back as input value 2 after one tick.
            ClickSwitch(form.DioLight16.DigOut2)
            Tick(form.alreviaController)
            Assert.Equal(2, form.DioLight16.InputValue)
        End Using
    End Sub

    <Fact>
    Public Sub TheXA20PanelsDriveTheirLines()
        Using form = Started(AlreViaSystemType.XA20RevA)
            ' Channel 2 of nibble 1 reads back as 4 (bit 2). The differential line reads true only
            ' because its own direction button first made it an output.
            Click(form.Dio8_Nibble1_XA20.IoButtonOut.RichtungButton)
            ClickSwitch(form.Dio8_Nibble1_XA20.Kanal2)
            Click(form.DiffDio41.RichtungIOButton.RichtungButton)
            ClickSwitch(form.DiffDio41)
            ' With -1 V on output 3 and 1 V on output 4, the test expects comparator 1 set and
            ' comparator 9 clear.
            TypeVolts(form.Aout3, "-1")
            TypeVolts(form.Aout4, "1")
            Tick(form.alreviaController)
            Assert.Equal(4, form.Dio8_Nibble1_XA20.InputValue)
            Assert.True(form.DiffDio41.InputValue)
            Assert.True(form.CMP01.InputValue)
            Assert.False(form.CMP09.InputValue)
        End Using
    End Sub

    <Fact>
    Public Sub ACounterCountsItsInputAndClears()
        Using form = Started(AlreViaSystemType.XA20RevA, 6)
            ' The counter window is taken from HauptForm's member counterFenster through
            ' GetMember, so the test reads the same instance the form updates.
            Dim counterForm As CounterForm = GetMember(form, "counterFenster")
            Click(form.Dio8_Nibble0_XA20.IoButtonOut.RichtungButton)
            ' Three clicks switch channel 0 on, off and on again, which gives two switch-ons, so
            ' the counter must show 2. BtnClear then brings it back to 0 on the next tick.
            ClickSwitch(form.Dio8_Nibble0_XA20.Kanal0)
            ClickSwitch(form.Dio8_Nibble0_XA20.Kanal0)
            ClickSwitch(form.Dio8_Nibble0_XA20.Kanal0)
            Tick(form.alreviaController)
            Assert.Equal("2", counterForm.Counter1.TBCntValue.Text)
            Click(counterForm.Counter1.BtnClear)
            Tick(form.alreviaController)
            Assert.Equal("0", counterForm.Counter1.TBCntValue.Text)
        End Using
    End Sub

End Class
