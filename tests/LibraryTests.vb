Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports AlreVia.Driver

''' <summary>
''' The rules under the driver library's jobs: range checks, file names, formatting, type
''' conversions, error texts, and the design-time device-number editor.
''' </summary>
Public Class LibraryTests

    <Fact>
    Public Sub TheListsCheckNumbersAgainstTheNormalOrExtendedRange()
        Dim system As New AlreViaSystem(1)
        ' The extended mode is a static field, so each test sets it first and the Finally resets
        ' it for the tests that follow.
        SetExtendedMode(False)
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() system.Datas(201))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() system.Fifos(0))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() system.Processes(11))
        ' In the normal range, process 11 is refused while 15 is accepted.
        Assert.NotNull(system.Processes(15))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() system.Pars(0))
        ' The parameter list refuses Add; its members are fixed.
        Assert.Throws(Of InvalidOperationException)(Sub() system.Pars.Add(Nothing))
        SetExtendedMode(True)
        Try
            Assert.Equal(255, system.Datas(255).DataNumber)
            Assert.NotNull(system.Processes(11))
            Assert.Throws(Of ArgumentOutOfRangeException)(Function() system.Datas(256))
            ' CheckParameterLimit returns Nothing when the range is allowed and the exception
            ' otherwise. Parameters 70 to 89 fit only in the extended range.
            Assert.Null(Tools.CheckParameterLimit(70, 20))
        Finally
            SetExtendedMode(False)
        End Try
        Assert.IsType(Of ArgumentOutOfRangeException)(Tools.CheckParameterLimit(70, 20))
        ' Outside the extended mode, 70 + 20 - 1 = 89 passes the last parameter, 80. A count of 0
        ' is refused as well, while (1, 80) exactly fills 1 to 80.
        Assert.IsType(Of ArgumentOutOfRangeException)(Tools.CheckParameterLimit(1, 0))
        Assert.Null(Tools.CheckParameterLimit(1, 80))
        Assert.Null(Tools.CheckDataNumber(200))
        Assert.Null(Tools.CheckProcessNumber(15))
        Dim list As New OneBasedList(Of Integer) From {1, 3}
        ' Insert takes a one-based position, so 2 lands between 1 and 3.
        list.Insert(2, 2)
        Assert.Equal({1, 2, 3}, list)
    End Sub

    <Fact>
    Public Sub TheProcessNumberIsTheLastCharacterOfTheExtension()
        ' The last character is read as a hex digit without regard to case, with '0' standing for
        ' 10: '1' gives 1, '0' gives 10, 'A' gives 11 and 'f' gives 16.
        Assert.Equal({1, 10, 11, 16}, {"a.TB1", "a.T90", "adtest.TCA", "x.tf"}.Select(AddressOf Tools.ProcessFilenameToProcessNumber))
        Assert.Throws(Of AlreViaSystemException)(Function() Tools.ProcessFilenameToProcessNumber("a.TBG"))
        ' 'G' is not such a digit, and "ab" has no extension, so both are refused.
        Assert.Throws(Of AlreViaSystemException)(Function() Tools.ProcessFilenameToProcessNumber("ab"))
    End Sub

    <Fact>
    Public Sub TimesAndFrequenciesTakeTheFittingPrefix()
        Dim delay As New ProcessDelay(3000, 300000000)
        ' 3000 ticks at 300 MHz are 3000 / 300,000,000 s = 10 µs, shown with the fitting prefix
        ' unless raw ticks are asked for.
        Assert.Equal("10 µs", delay.ToString())
        Assert.Equal("3000", delay.ToString(Driver.TimeSpan.PrefixFormat.TimerTicks))
        ' 10 µs counted in 100 ns units is 100.
        Assert.Equal(100, delay.TimeSpan.Ticks)
        ' TimeSpan(3, 2) holds 3/2 = 1.5 s.
        Assert.Equal("1.5 s", New Driver.TimeSpan(3, 2).ToString(Driver.TimeSpan.PrefixFormat.Auto).Replace(",", "."))
        Assert.Equal("250 mHz", New ProcessFrequency(0.25).ToString())
        Assert.Equal("40 MHz", New ProcessFrequency(40000000).ToString())
        ' The format string applies to the number after scaling: 2500 Hz becomes 2.50 kHz.
        Assert.Equal("2.50 kHz", New ProcessFrequency(2500).ToString("F2").Replace(",", "."))
    End Sub

    <Fact>
    Public Sub DataTypesConvertBothWays()
        For Each code In {TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Single, TypeCode.Double, TypeCode.Int64, TypeCode.String}
            ' Each supported TypeCode maps to a device type and back to itself.
            Assert.Equal(code, DataTypes.AlreViaTypeToTypeCode(DataTypes.TypeCodeToAlreViaType(code)))
        Next
        ' The device's Long maps to Int32.
        Assert.Equal(TypeCode.Int32, DataTypes.AlreViaTypeToTypeCode(DataTypes.AlreViaType.Long))
        Assert.Throws(Of NotSupportedException)(Function() DataTypes.TypeCodeToAlreViaType(TypeCode.Decimal))
        ' Decimal and the device type value 0 have no mapping, and both directions refuse them
        ' with NotSupportedException.
        Assert.Throws(Of NotSupportedException)(Function() DataTypes.AlreViaTypeToTypeCode(CType(0, DataTypes.AlreViaType)))
    End Sub

    <Fact>
    Public Sub AnExceptionOfTheDeviceCarriesItsNumberAndText()
        Dim ex As New AlreViaSystemException(105, New Hashtable From {{"Data number", 7}})
        Assert.Equal(105, ex.ErrorNumber)
        ' The message is the device's text for the number with "(Error number 105)" appended.
        Assert.Equal("The global array does not exist. (Error number 105)", ex.Message)
        ' The Hashtable's entries are carried over into the exception's Data.
        Assert.Equal(7, ex.Data("Data number"))
    End Sub

    <Fact>
    Public Sub TheDesignTimeEditorReturnsThePickedDevice()
        Dim system As New AlreViaSystem(1)
        Dim editor = CType(TypeDescriptor.GetProperties(system)("DeviceNumber").GetEditor(GetType(UITypeEditor)), UITypeEditor)
        ' DesignerHost picks the last item of the drop-down, which is device 8, the last
        ' configured device.
        Assert.Equal(8, editor.EditValue(Nothing, New DesignerHost(), 1))
    End Sub

    ''' <summary>
    ''' A forms designer's part: the user picks the last device in the dropped-down control.
    ''' </summary>
    Private Class DesignerHost
        Implements IServiceProvider, IWindowsFormsEditorService

        ''' <summary>
        ''' Returning itself for any service type hands the editor the IWindowsFormsEditorService.
        ''' </summary>
        Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Me
        End Function

        Public Sub DropDownControl(control As Control) Implements IWindowsFormsEditorService.DropDownControl
            Dim box = control.Controls.OfType(Of ADtools.DeviceComboBox)().Single()
            ' The drop-down starts on the value passed to EditValue, 1.
            Assert.Equal(1, box.DeviceNumber)
            box.SelectedIndex = box.Items.Count - 1
        End Sub

        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub

        Public Function ShowDialog(dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            Return DialogResult.None
        End Function
    End Class

End Class
