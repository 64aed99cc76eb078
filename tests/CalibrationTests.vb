Imports System.IO
Imports AlreVia.ADtest
Imports AlreVia.Hilfsfunktionen

''' <summary>
''' Calibration through the jobs that the calibration window hands to AlreViaController.
''' </summary>
Public Class CalibrationTests

    Private Shared Function Job(form As HauptForm, data As CalibrationData, what As CalibrationJob) As CalibrationData
        data.Job = what
        form.alreviaController.CalibrationJobEventHandler(form, New CalibrationJobEventArgs(data))
        Return data
    End Function

    Private Shared Function SetState(form As HauptForm, data As CalibrationData, state As CalibrationState) As CalibrationState
        data.State = state
        Job(form, data, CalibrationJob.SetState)
        Return Job(form, data, CalibrationJob.GetState).State
    End Function

    <Fact>
    Public Sub CalibrationDataWrittenToAFileIsRestored()
        Using form = Started(AlreViaSystemType.GoldII)
            Dim file As String = Path.Combine(Path.GetTempPath(), "standin.cal")
            Dim data = Job(form, New CalibrationData(), CalibrationJob.GetCalibrationCoreData)
            Assert.Equal(72, data.CalibrationCoreData.Data.Length)
            CalibrationCoreData.Export(file, data.CalibrationCoreData)
            Dim restored = CalibrationCoreData.Import(file)
            restored.Data(0) = -25
            data.CalibrationCoreData = restored
            Job(form, data, CalibrationJob.SetCalibrationCoreData)
            Assert.True(restored.DataValid)
            Assert.Equal(CalibrationState.KalFertig, SetState(form, data, CalibrationState.KalRestoreFromGui))
            Assert.Equal(-25, Job(form, New CalibrationData(), CalibrationJob.GetCalibrationCoreData).CalibrationCoreData.Data(0))
            Tick(form.alreviaController)
            Assert.Equal(-25 / 32768 * 10, form.Ain.AinKanal1.Voltage, 3)
            restored.Data(0) = 0
            Job(form, data, CalibrationJob.SetCalibrationCoreData)
            SetState(form, data, CalibrationState.KalRestoreFromGui)
            restored.ValidateData(AlreViaSystemType.XA20RevA, "")
            Assert.False(restored.DataValid)
        End Using
    End Sub

    <Fact>
    Public Sub AnOutputIsCalibratedStepByStep()
        Using form = Started(AlreViaSystemType.GoldII)
            Dim data As New CalibrationData() With {.Mode = CalibrationMode.Dac, .DacChannel = 2}
            Job(form, data, CalibrationJob.SetMode)
            Assert.Equal(CalibrationState.KalBereitFuerStartKanal, SetState(form, data, CalibrationState.KalStartInit))
            Job(form, data, CalibrationJob.SetDacChannel)
            Assert.Equal(CalibrationState.KalDacOffsetBestimmen, SetState(form, data, CalibrationState.KalStartKanalInit))
            data.CalculateDacOffsetInDigits(0.01)
            Job(form, data, CalibrationJob.SetOffset)
            Assert.Equal(CalibrationState.KalDacGainMaxBestimmen, SetState(form, data, CalibrationState.KalDacOffsetSetzen))
            Tick(form.alreviaController)
            Assert.Equal(10.0, form.Ain.AinKanal2.Voltage, 2)
            data.CalculateDacGainMax(10, 10.1)
            Assert.Equal(CalibrationState.KalDacGainMinBestimmen, SetState(form, data, CalibrationState.KalDacGainMinInit))
            data.CalculateDacGainMin(-10, -10.1)
            data.CalculateDacGainInDigits()
            Job(form, data, CalibrationJob.SetGain)
            Assert.Equal(CalibrationState.KalFertig, SetState(form, data, CalibrationState.KalDacGainSetzen))
            Dim core = Job(form, New CalibrationData(), CalibrationJob.GetCalibrationCoreData).CalibrationCoreData.Data
            Assert.Equal({-33, 32443}, {core(2), core(3)})
            Assert.Equal(CalibrationState.KalFertig, SetState(form, data, CalibrationState.KalUndoAlle))
            core = Job(form, New CalibrationData(), CalibrationJob.GetCalibrationCoreData).CalibrationCoreData.Data
            Assert.Equal({0, 32767}, {core(2), core(3)})
        End Using
    End Sub

    <Fact>
    Public Sub AnInputIsCalibratedFromItsMeasurements()
        Using form = Started(AlreViaSystemType.GoldII)
            form.alreviaController.SetAnalogOutput(1, AioHelper.VoltageToDigits(0.1))
            Dim data As New CalibrationData() With {.Mode = CalibrationMode.Adc, .AdcNumber = 1, .PgaGain = 1}
            Job(form, data, CalibrationJob.SetMode)
            SetState(form, data, CalibrationState.KalStartInit)
            Job(form, data, CalibrationJob.SetAdcNumber)
            Assert.Equal(CalibrationState.KalAdcOffsetUserInput, SetState(form, data, CalibrationState.KalStartKanalInit))
            Assert.Equal(CalibrationState.KalAdcOffsetCalculate, SetState(form, data, CalibrationState.KalAdcOffsetMeasure))
            Tick(form.alreviaController)
            Dim before As Integer = form.Ain.AinKanal1.ValueInDigits
            Job(form, data, CalibrationJob.GetValues)
            Assert.Equal(100, data.Values.Length)
            Assert.Equal(before, data.Values(0))
            data.UserInputInDigits = Tools.VoltToDigit(0.105, 18, 1)
            data.CalculateAdcOffset()
            Assert.True(data.AdcOffsetOk())
            Job(form, data, CalibrationJob.SetOffset)
            Assert.Equal(CalibrationState.KalAdcGainMaxUserInput, SetState(form, data, CalibrationState.KalAdcOffsetSet))
            Tick(form.alreviaController)
            Assert.Equal(before + data.OffsetInDigits, form.Ain.AinKanal1.ValueInDigits)
            SetState(form, data, CalibrationState.KalUndoKanal)
        End Using
    End Sub

    <Fact>
    Public Sub TheDateOfTheLastCalibrationIsKept()
        Using form = Started(AlreViaSystemType.XA20RevA, 6)
            Dim data As New CalibrationData()
            Assert.Equal(CalibrationState.KalFertig, SetState(form, data, CalibrationState.KalEepromSchreiben))
            Dim day, month, year, source As Integer
            form.alreviaController.GetCalDate(day, month, year, source)
            Assert.Equal({Now.Day, Now.Month, Now.Year, 1}, {day, month, year, source})
            Assert.Equal(60, Job(form, data, CalibrationJob.GetCalibrationCoreData).CalibrationCoreData.Data.Length)
        End Using
    End Sub

End Class
