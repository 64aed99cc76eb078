Imports System.IO
Imports AlreVia.ADtest
Imports AlreVia.Hilfsfunktionen

''' <summary>
''' Calibration through the calibration window and the jobs that it hands to AlreViaController.
''' </summary>
Public Class CalibrationTests

    ''' <summary>
    ''' The job goes straight to the controller's handler, as the calibration window would send it.
    ''' The same CalibrationData object is returned, so the caller reads whatever the handler filled
    ''' into it.
    ''' </summary>
    Private Shared Function Job(form As HauptForm, data As CalibrationData, what As CalibrationJob) As CalibrationData
        data.Job = what
        form.alreviaController.CalibrationJobEventHandler(form, New CalibrationJobEventArgs(data))
        Return data
    End Function

    ''' <summary>
    ''' The state is set with one job and read back with a GetState job. The result is the state the
    ''' controller moved on to, which can differ from the one asked for: KalRestoreFromGui and
    ''' KalEepromSchreiben both come back as KalFertig.
    ''' </summary>
    Private Shared Function SetState(form As HauptForm, data As CalibrationData, state As CalibrationState) As CalibrationState
        data.State = state
        Job(form, data, CalibrationJob.SetState)
        Return Job(form, data, CalibrationJob.GetState).State
    End Function

    <Fact>
    Public Sub CalibrationDataWrittenToAFileIsRestored()
        Using form = Started(AlreViaSystemType.GoldII)
            ' The temp file has a fixed name, so each run overwrites the file of the last run.
            Dim file As String = Path.Combine(Path.GetTempPath(), "standin.cal")
            ' GoldII core data holds 72 entries, while XA20RevA gives 60 in
            ' TheDateOfTheLastCalibrationIsKept.
            Dim data = Job(form, New CalibrationData(), CalibrationJob.GetCalibrationCoreData)
            Assert.Equal(72, data.CalibrationCoreData.Data.Length)
            CalibrationCoreData.Export(file, data.CalibrationCoreData)
            Dim restored = CalibrationCoreData.Import(file)
            ' Entry 0 of the imported copy is changed before it is sent back. The later reads
            ' therefore show that the device took the restored data instead of keeping its own.
            restored.Data(0) = -25
            data.CalibrationCoreData = restored
            Job(form, data, CalibrationJob.SetCalibrationCoreData)
            Assert.True(restored.DataValid)
            Assert.Equal(CalibrationState.KalFertig, SetState(form, data, CalibrationState.KalRestoreFromGui))
            Assert.Equal(-25, Job(form, New CalibrationData(), CalibrationJob.GetCalibrationCoreData).CalibrationCoreData.Data(0))
            Tick(form.alreviaController)
            ' Worked: an entry 0 of -25 moves input 1 by -25 digits at 32768 digits per 10 V,
            ' about -7.63 mV.
            Assert.Equal(-25 / 32768 * 10, form.Ain.AinKanal1.Voltage, 3)
            ' Entry 0 is set back to 0 and restored again, so the device ends the test with a zero
            ' offset in that entry.
            restored.Data(0) = 0
            Job(form, data, CalibrationJob.SetCalibrationCoreData)
            SetState(form, data, CalibrationState.KalRestoreFromGui)
            ' Data read from a GoldII is validated as XA20RevA data and must come out invalid; the
            ' two types hold 72 and 60 entries.
            restored.ValidateData(AlreViaSystemType.XA20RevA, "")
            Assert.False(restored.DataValid)
        End Using
    End Sub

    ''' <summary>
    ''' Opens the calibration window from its menu item and runs the user's steps while it is shown.
    ''' A refused step shows a message box, which is answered so that the test fails instead of waiting.
    ''' </summary>
    Private Shared Sub Calibrate(form As HauptForm, menuItem As ToolStripMenuItem, steps As Action(Of CalibrationForm))
        ' The window is fetched by name through GetMember, so the Shown handler is attached to the
        ' form's own instance.
        Dim window As CalibrationForm = GetMember(form, "kalibrierungFenster")
        Dim failure As Exception = Nothing
        ' The steps run once the window is on screen. An exception is stored instead of thrown, so
        ' the window is still hidden afterwards.
        AddHandler window.Shown, Sub()
                                     Try
                                         steps(window)
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     window.Hide()
                                 End Sub
        ' Every 200 ms the timer closes each modal form other than the calibration window. The
        ' timer is disposed as soon as PerformClick returns, so it cannot close forms after this
        ' call.
        Using answer As New Timer() With {.Interval = 200, .Enabled = True}
            AddHandler answer.Tick, Sub() Application.OpenForms.OfType(Of Form)().Where(Function(open) open.Modal AndAlso open IsNot window).ToList().ForEach(Sub(box) box.Close())
            menuItem.PerformClick()
        End Using
        ' ExceptionDispatchInfo rethrows the stored failure with its original stack trace, after
        ' the timer is gone and the window is hidden.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The window's timer, polling the controller until the window waits for the user.
    ''' </summary>
    Private Shared Sub Poll(window As CalibrationForm)
        ' At most ten ticks run, so a timer that never stops cannot hang the test. A disabled
        ' timer means the window is waiting for the user.
        For attempt = 1 To 10
            If Not window.Timer1.Enabled Then Return
            CallMember(window, "Timer1_Tick", Nothing, EventArgs.Empty)
        Next
    End Sub

    ''' <summary>
    ''' The user types the measured voltage, if the step asks for one, and clicks Start or Next.
    ''' </summary>
    Private Shared Sub Press(window As CalibrationForm, Optional volts As String = Nothing)
        ' Passing Nothing leaves the voltage box unchanged, for steps that need no measurement.
        If volts IsNot Nothing Then window.UInVoltsTextBox.Text = volts
        Click(window.LeftButton)
        Poll(window)
    End Sub

    <Fact>
    Public Sub AnOutputIsCalibratedThroughTheWindow()
        Using form = Started(AlreViaSystemType.XA20RevA, 7)
            Calibrate(form, form.AnalogOutputsToolStripMenuItem,
                      Sub(window)
                          ' The first poll brings the window to its start, and Press starts DAC 1.
                          ' Each of the three steps then names the voltage it sets at the end of
                          ' its description.
                          Poll(window)
                          Press(window)
                          For Each stepText In {"0V.", "9.375V.", "-9.375V."}
                              Assert.EndsWith(stepText, window.StepDiscriptionLabel.Text)
                              ' The user measures DAC 1 on analog input 1, which the stand-in wires to it.
                              Tick(form.alreviaController)
                              Press(window, form.Ain.AinKanal1.SpannungTextBox.Text)
                          Next
                          Assert.Equal("Finished calibrating DAC channel 1.", window.StepDiscriptionLabel.Text)
                      End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnInputIsCalibratedThroughTheWindow()
        ' Before each step the file named by ALREVIA_SOURCE is rewritten with 1 and the step's
        ' voltage (0, 9.375 and -9.375 V). This sets the level input 1 is read at.
        Dim source As String = Environment.GetEnvironmentVariable("ALREVIA_SOURCE")
        Using form = Started(AlreViaSystemType.GoldII)
            Try
                Calibrate(form, form.AnalogInputsToolStripMenuItem,
                          Sub(window)
                              ' This reading before calibration is the baseline for both the +16
                              ' check and the Undo All check.
                              Dim before As Integer = form.Ain.AinKanal1.ValueInDigits
                              File.WriteAllText(source, "1 0")
                              Poll(window)
                              Press(window)
                              ' The typed values are slightly off 0, 9.375 and -9.375 V. This
                              ' gives the calibration an offset and a gain to apply that the next
                              ' read can see.
                              Press(window, "0.0012")
                              File.WriteAllText(source, "1 9.375")
                              Press(window, "9.38")
                              File.WriteAllText(source, "1 -9.375")
                              Press(window, "-9.37")
                              Assert.Equal("Finished calibrating ADC1 for PGA-Gain 1.", window.StepDiscriptionLabel.Text)
                              File.WriteAllText(source, "1 0")
                              Tick(form.alreviaController)
                              ' 0.0012 V typed where the ADC measured 0 V: an offset of 16 digits of 18 bits.
                              Assert.Equal(before + 16, form.Ain.AinKanal1.ValueInDigits)
                              ' Continue, then Undo All: the device is left as the test found it.
                              Press(window)
                              Click(window.UndoAllButton)
                              Poll(window)
                              Tick(form.alreviaController)
                              Assert.Equal(before, form.Ain.AinKanal1.ValueInDigits)
                          End Sub)
            Finally
                ' The file is deleted even when a step failed, so no later test reads it.
                File.Delete(source)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheDateOfTheLastCalibrationIsKept()
        Using form = Started(AlreViaSystemType.XA20RevA, 6)
            Dim data As New CalibrationData()
            ' Writing to the EEPROM ends in KalFertig and stamps the date that GetCalDate then
            ' reports.
            Assert.Equal(CalibrationState.KalFertig, SetState(form, data, CalibrationState.KalEepromSchreiben))
            Dim day, month, year, source As Integer
            form.alreviaController.GetCalDate(day, month, year, source)
            ' The date must be today's, with source 1.
            Assert.Equal({Now.Day, Now.Month, Now.Year, 1}, {day, month, year, source})
            Assert.Equal(60, Job(form, data, CalibrationJob.GetCalibrationCoreData).CalibrationCoreData.Data.Length)
        End Using
    End Sub

End Class
