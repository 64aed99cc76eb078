Imports AlreVia.Controls

Public Class ControlsTests

    <Fact>
    Public Sub SwitchingAnOutputChannelReportsTheByteOutputValue()
        Dim dio32 As New Dio32()
        Dim reported As Integer = -1
        AddHandler dio32.ValueHasChanged, Sub(value) reported = value
        ' Worked: configuration &H2 sets bit 1, so byte 1 is an output. Clicking its channel 3
        ' sets bit 8 + 3 = 11 of the whole value, which is &H800.
        dio32.IoConfiguration = &H2
        ' The protected OnMouseClick is called through CallMember, the way a left click would
        ' reach the switch.
        CallMember(dio32.DIO8Byte1.Kanal3, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 7, 40, 0))
        Assert.Equal(&H800, reported)
    End Sub

    <Fact>
    Public Sub AnInputChannelIgnoresClicksOnItsSwitch()
        ' Dio8(0) starts as an input. Neither a click on its switch nor Enter in its value box
        ' raises ValueHasChanged, and the input value &H5A does not carry over into the output
        ' value.
        Dim dio8 As New Dio8(0)
        Dim raised As Boolean
        AddHandler dio8.ValueHasChanged, Sub() raised = True
        CallMember(dio8.Kanal0, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 7, 40, 0))
        Assert.False(raised)
        Assert.False(dio8.Kanal0.OutputValue)
        dio8.InputValue = &H5A
        CallMember(dio8.WertTextBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.False(raised)
        Assert.Equal(0, dio8.OutputValue)
    End Sub

    <Fact>
    Public Sub TheOutButtonSwitchesAByteToOutput()
        Dim dio32 As New Dio32()
        Dim configuration As Integer = -1
        AddHandler dio32.IOConfigurationHasChanged, Sub(value) configuration = value
        dio32.DIO8Byte2.IoButtonOut.RichtungButton.PerformClick()
        ' The Out button of byte 2 sets bit 2 of the configuration, &H4. The byte's channels take
        ' the new direction, which is checked on channel 0.
        Assert.Equal(&H4, configuration)
        Assert.Equal(IOButton.DioDataDirection.Output, dio32.DIO8Byte2.Kanal0.DataDirection)
    End Sub

    <Fact>
    Public Sub TheIOButtonOfAChannelReportsItsNewDirection()
        ' ShowIOButton gives the channel its own direction button. One click turns the default
        ' input into an output and raises the event.
        Dim channel As New DioChannel() With {.ShowIOButton = True}
        Dim raised As Boolean
        AddHandler channel.DataDirectionHasChanged, Sub() raised = True
        channel.RichtungIOButton.RichtungButton.PerformClick()
        Assert.True(raised)
        Assert.Equal(IOButton.DioDataDirection.Output, channel.DataDirection)
    End Sub

    <Fact>
    Public Sub AVoltageTypedIntoAnOutputIsReportedInDigits()
        Dim aout As New Aout()
        Dim reported As Tuple(Of Integer, Integer) = Nothing
        AddHandler aout.ValueHasChanged, Sub(channel, digits) reported = Tuple.Create(channel, digits)
        Dim box = aout.AoutKanal2.SpannungTextBox
        ' Worked: 5 V on a 16-bit output at 32768 digits per 10 V is 32768 + 16384 = 49152,
        ' reported for channel 2.
        box.Text = "5"
        CallMember(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(Tuple.Create(2, 49152), reported)
        ' Text that is not a number raises nothing, and the box falls back to the last good
        ' voltage in F5 format.
        box.Text = "x"
        reported = Nothing
        CallMember(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Null(reported)
        Assert.Equal((5.0).ToString("F5"), box.Text)
    End Sub

    <Fact>
    Public Sub AnInputShowsItsVoltageForResolutionAndGain()
        Dim ain As New Ain()
        ain.ResolutionInBit = 18
        ain.ResolutionInBitToDisplay = 16
        ain.PgaGain = 2
        ' Worked: 196608 digits at 18 bits is 65536 above the midpoint 131072, which is half of 10
        ' V, so 5 V; divided by gain 2 this gives 2.5 V. Shown at 16 bits it drops two low bits:
        ' 196608 / 4 = 49152.
        ain(1) = 196608
        Dim channel = ain.AinKanal1
        Assert.Equal((2.5).ToString("F5"), channel.SpannungTextBox.Text)
        Assert.Equal("49152", channel.DigitsLabel.Text)
        ' The ValuesInDigits array is zero-based while the indexer is one-based, so element 1 is
        ' channel 2.
        Dim values = ain.ValuesInDigits
        values(1) = 65536
        ain.ValuesInDigits = values
        Assert.Equal(65536, ain(2))
    End Sub

    <Fact>
    Public Sub TheChecksAcceptOnlyTheValuesTheHardwareHas()
        ' Range(-1, 20) covers -1 to 18 and Range(0, 40) covers 0 to 39; only the listed values
        ' pass. Plain And and Or evaluate both checks on each line.
        Assert.Equal({1, 2, 4, 8}, Enumerable.Range(-1, 20).Where(AddressOf Aio.CheckPgaGain))
        Assert.Equal({12, 14, 16, 18}, Enumerable.Range(0, 40).Where(AddressOf AnalogIoChannel.CheckResolutionInBit))
        Assert.True(Aio.CheckNumberOfDecimalPlaces(0) And Aio.CheckNumberOfDecimalPlaces(15))
        Assert.False(Aio.CheckNumberOfDecimalPlaces(-1) Or Aio.CheckNumberOfDecimalPlaces(16))
        Dim ain As New Ain()
        ' The PgaGain setter throws ArgumentOutOfRangeException for a gain the check refuses.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() ain.PgaGain = 3)
    End Sub

    <Fact>
    Public Sub InterleavedInputsAreNumberedByRow()
        Dim ain As New Ain()
        ' Without multiplexing, the eleventh input is numbered 6; with multiplexing it is numbered
        ' 11.
        ain.ChannelMultiplex = False
        Assert.Equal(6, ain.AinKanal11.ChannelNumber)
        ain.ChannelMultiplex = True
        Assert.Equal(11, ain.AinKanal11.ChannelNumber)
        Dim comparer As New AioChannelNumberComparer()
        ' Nothing sorts before a channel, and two Nothing values compare equal.
        Assert.True(comparer.Compare(Nothing, ain.AinKanal1) < 0 And comparer.Compare(ain.AinKanal1, Nothing) > 0)
        Assert.Equal(0, comparer.Compare(Nothing, Nothing))
    End Sub

End Class
