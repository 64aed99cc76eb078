' Drives an interactive DAC or ADC calibration, and also writing calibration data to a file or
' restoring it, as a wizard-style form that walks the user through steps. The form never talks to
' the hardware itself: each request is stored in the shared calibrationData as a Job and sent out
' through the CalibrationJobToDo event. A state change is requested with SetState and then awaited
' by WaitForState, whose timer keeps sending GetState jobs until calibrationData.State matches.
' When the awaited state arrives, StateMachine dispatches on it to a per-state method that sets
' the buttons, panels and texts for the next step. LeftButton_Click checks the user's meter
' reading, sends it on and moves to the next state. RightButton_Click, UndoAllButton_Click and
' closing the form request undo states that end in KalFertig and lead back to channel selection.
Namespace ADtest
Partial Public Class CalibrationForm
    'Zu kalibrierende Werte incl. Werte die vom Benutzer eingegeben wurden
    Private calibrationData As CalibrationData
    'states
    Private first As Boolean
    ''' <summary>
    ''' Target state for the polling timer; Timer1_Tick compares calibrationData.State against it
    ''' after each round trip.
    ''' </summary>
    Private stateToWaitFor As CalibrationState
    ''' <summary>
    ''' Set when the user cancels a channel or undoes all. When the awaited KalFertig arrives,
    ''' Timer1_Tick clears it and redirects to KalBereitFuerStartKanal, so the form returns to
    ''' channel selection instead of showing the Finished page.
    ''' </summary>
    Private undo As Boolean
    ''' <summary>
    ''' Set by AlreViaControllerExceptionHandler. Once it is true, closing the form sends no more
    ''' jobs, and the file flows stop right after the failing job.
    ''' </summary>
    Private errorFromAlreViaController As Boolean
    ''' <summary>
    ''' Accepted range for a typed offset reading is 0 V ± 0.05 V; for ADC steps
    ''' ParseUserInputVoltage divides both limits by the PGA gain.
    ''' </summary>
    Private Const UserInputOffsetRatedValueInVolt As Double = 0
    Private Const UserInputOffsetMarginInVolt As Double = 0.05
    ''' <summary>
    ''' Accepted range for typed gain readings is ±9.375 V with a 0.5 V margin, so with PGA gain 1 a
    ''' Gain Max reading must lie between 8.875 V and 9.875 V.
    ''' </summary>
    Private Const UserInputGainRatedValueInVolt As Double = 9.375
    Private Const UserInputGainMarginInVolt As Double = 0.5
    ''' <summary>
    ''' Nominal voltages shown to the user in the step texts; for ADC steps they are divided by the
    ''' PGA gain to give the input voltage the user must apply.
    ''' </summary>
    Private Const OffsetOutputInVolt As Double = 0
    Private Const GainOutputInVolt As Double = 9.375
    'Buttons im Form
    Private Enum ButtonMode
        FirstStart
        FirstStartLocked
        Start
        StartLocked
        Steps
        StepsLocked
        Completed
        File
        FileLocked
    End Enum
    ''' <summary>
    ''' Decides what the buttons do in LeftButton_Click, RightButton_Click and FormClosing; every
    ''' Locked variant disables the left button.
    ''' </summary>
    Private activeButtonMode As ButtonMode
    'externes Event
    Friend Delegate Sub CalibrationJobEventHandler(ByVal sender As Object, ByVal e As CalibrationJobEventArgs)
    ''' <summary>
    ''' The only channel to the calibration controller: every DoJob, SetState and timer tick raises
    ''' it with calibrationData, whose Job field says what to do.
    ''' </summary>
    Friend Event CalibrationJobToDo As CalibrationJobEventHandler
    Protected Overridable Sub OnCalibrationJob(ByVal e As CalibrationJobEventArgs)
        RaiseEvent CalibrationJobToDo(Me, e)
    End Sub
    ''' <summary>
    ''' Raised when an ADC channel is started, carrying the PGA gain chosen in the combo box.
    ''' </summary>
    Friend Event PgaGainChanged(ByVal sender As Object, ByVal e As PgaGainEventArgs)
    Protected Overridable Sub OnPgaGainChanged(ByVal e As PgaGainEventArgs)
        RaiseEvent PgaGainChanged(Me, e)
    End Sub
    ''' <summary>
    ''' Raised when a write-to-file or restore-from-file flow ends, including after a cancelled file
    ''' dialog or a reported file error. It is not raised when the controller reported an exception
    ''' during the flow.
    ''' </summary>
    Friend Event CalibrationWriteToFileFinished()
    Friend Event CalibrationRestoreFromFileFinished()

#Region "Code Form"
    ''' <summary>
    ''' first starts as True, so the first channel selection shows the FirstStart buttons with Undo
    ''' all disabled.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        calibrationData = New CalibrationData
        first = True
    End Sub
    ''' <summary>
    ''' Must be called before the form is used. It resets the flags, stores the mode and the channel
    ''' counts, and starts the state machine at KalBereitFuerStart, which sends the mode and waits
    ''' for the controller to be ready for a channel.
    ''' </summary>
    Friend Sub Init(ByVal calibrationMode As CalibrationMode, ByVal numberOfDacs As Integer, ByVal numberOfAdcs As Integer, ByVal SystemType As AlreViaSystemType)
        calibrationData.Mode = calibrationMode
        calibrationData.NumberOfDacs = numberOfDacs
        calibrationData.NumberOfAdcs = numberOfAdcs
        calibrationData.State = CalibrationState.KalBereitFuerStart
        calibrationData.CalibrationCoreData.AlreViaSystemType = SystemType
        first = True
        undo = False
        errorFromAlreViaController = False
        SetFormTextByCalibrationMode()
        InitPanels()
        StateMachine()
    End Sub
    ''' <summary>
    ''' While a step is in progress, closing is cancelled and turned into a channel undo through
    ''' RightButton_Click. In every other mode, closing switches calibration off. After a controller
    ''' error, nothing is sent.
    ''' </summary>
    Private Sub CalibrationForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not errorFromAlreViaController Then
            Select Case activeButtonMode
                Case ButtonMode.Steps, ButtonMode.StepsLocked
                    e.Cancel = True
                    RightButton_Click(Me, New EventArgs)
                Case Else
                    DisableCalibration()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Switches the mode to Aus and the state to KalFertig; each change is sent to the controller
    ''' as its own job.
    ''' </summary>
    Private Sub DisableCalibration()
        SetMode(CalibrationMode.Aus)
        SetState(CalibrationState.KalFertig)
    End Sub
    ''' <summary>
    ''' Hide does not raise FormClosing, so no close-time jobs reach the failed controller. The flag
    ''' also makes the file flows stop after their DoJob calls.
    ''' </summary>
    Friend Sub AlreViaControllerExceptionHandler(ByVal ex As Exception)
        errorFromAlreViaController = True
        Me.Hide()
    End Sub
#End Region
#Region "StateMachine"
    ''' <summary>
    ''' First state: shows a loading page, resends the current mode, requests KalStartInit and waits
    ''' until the controller reports KalBereitFuerStartKanal.
    ''' </summary>
    Private Sub StateMachineKalBereitFuerStart()
        SetActiveButtonMode(ButtonMode.FirstStart)
        SetPanels("Initialisation", "Loading current setup.", False, False, True, False, False)
        SetMode()
        SetState(CalibrationState.KalStartInit)
        WaitForState(CalibrationState.KalBereitFuerStartKanal)
    End Sub
    ''' <summary>
    ''' Reached whenever the controller is ready for a new channel. The file modes do all their work
    ''' here and show no configuration page. DAC and ADC modes show the configuration panel and wait
    ''' for the user to press Start.
    ''' </summary>
    Private Sub StateMachineKalBereitFuerStartKanal()
        Select Case calibrationData.Mode
            Case CalibrationMode.WriteToFile
                ' Cancelling the dialog skips straight to DisableCalibration and the finished
                ' event.
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The core data is fetched from the controller before export. If that job
                    ' raised a controller error, the flow stops without disabling calibration or
                    ' raising the finished event.
                    DoJob(CalibrationJob.GetCalibrationCoreData)
                    If errorFromAlreViaController Then
                        Exit Select
                    End If
                    Try
                        CalibrationCoreData.Export(SaveFileDialog1.FileName, calibrationData.CalibrationCoreData)
                        MessageBox.Show("Calibration data has been successfully written to file.", "ADtest - Write to file", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        ' Only file-access errors are shown to the user; any other exception
                        ' propagates out of the state machine.
                        If TypeOf ex Is IO.IOException _
                        OrElse TypeOf ex Is UnauthorizedAccessException _
                        OrElse TypeOf ex Is Security.SecurityException Then
                            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            Throw
                        End If
                    End Try
                End If
                DisableCalibration()
                RaiseEvent CalibrationWriteToFileFinished()
            Case CalibrationMode.RestoreFromFile
                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Try
                        ' Import runs first, so a file that cannot be read never reaches the
                        ' controller.
                        Me.calibrationData.CalibrationCoreData = CalibrationCoreData.Import(OpenFileDialog1.FileName)
                        DoJob(CalibrationJob.SetCalibrationCoreData)
                        If errorFromAlreViaController Then
                            Exit Select
                        End If
                        ' Validity is read after the SetCalibrationCoreData round trip. When the
                        ' data is valid, finishing is left to StateMachineKalFertig, which shows
                        ' the success message, disables calibration and raises the finished event;
                        ' Exit Select skips the immediate disable below.
                        If calibrationData.CalibrationCoreData.DataValid Then
                            SetState(CalibrationState.KalRestoreFromGui)
                            WaitForState(CalibrationState.KalFertig)
                            Exit Select
                        Else
                            MessageBox.Show(calibrationData.CalibrationCoreData.ValidationMessage, "ADtest - Restore from file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Catch ex As Exception
                        If TypeOf ex Is IO.IOException _
                        OrElse TypeOf ex Is UnauthorizedAccessException _
                        OrElse TypeOf ex Is Security.SecurityException Then
                            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ElseIf TypeOf ex Is System.Runtime.Serialization.SerializationException _
                        OrElse TypeOf ex Is ArgumentNullException Then
                            MessageBox.Show("Could not import data. Perhaps wrong file or AlreVia-System-Type.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            Throw
                        End If
                    End Try
                End If
                ' Reached after a cancelled dialog, invalid data or a reported error; the form is
                ' switched off and the finished event is raised.
                DisableCalibration()
                RaiseEvent CalibrationRestoreFromFileFinished()
            Case Else
                ' After the first completed channel, Start mode also enables Undo all.
                If first Then
                    SetActiveButtonMode(ButtonMode.FirstStart)
                Else
                    SetActiveButtonMode(ButtonMode.Start)
                End If
                Const StepDescription As String = "Step 1: Configuration"
                Dim stepText As String
                Select Case calibrationData.Mode
                    Case CalibrationMode.Dac
                        stepText = "Connect a 6 digit (or better) digital voltage meter to the DAC output you want to calibrate."
                        SetPanels(StepDescription, stepText, False, False, False, True, False)
                    Case CalibrationMode.Adc
                        Dim sb As New Text.StringBuilder
                        ' XA20RevA gets a shorter text without the sentence that maps channels to
                        ' ADCs.
                        If calibrationData.CalibrationCoreData.AlreViaSystemType = AlreViaSystemType.XA20RevA Then
                            sb.Append("Connect a 7 digit (or better) digital voltage meter and ")
                            sb.Append("a voltage source to the input you want to calibrate.")
                            sb.Append(" Select the ADC and the PGA-Gain you want to calibrate for.")
                        Else
                            sb.Append("Connect a 7 digit (or better) digital voltage meter and ")
                            sb.Append("a voltage source to the input you want to calibrate.")
                            sb.Append(" Use channel 1 for ADC1 and channel 2 for ADC2.")
                            sb.Append(" Select the ADC and the PGA-Gain you want to calibrate for.")
                        End If
                        stepText = sb.ToString
                        ' DAC mode shows the DAC channel panel and ADC mode the ADC and PGA panel;
                        ' other modes leave the page as it was.
                        SetPanels(StepDescription, stepText, True, False, False, False, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' The DAC step pages only tell the user which voltage was output and show the voltage entry
    ''' panel; LeftButton_Click processes the reading. For channel 2 the text reads "The output
    ''' voltage of DAC 2 has been set to 0V."
    ''' </summary>
    Private Sub StateMachineKalDacOffsetBestimmen()
        SetActiveButtonMode(ButtonMode.Steps)
        Dim actionDescription As String = String.Format(Globalization.CultureInfo.CurrentCulture, "The output voltage of DAC {0} has been set to {1}V.", calibrationData.DacChannel, OffsetOutputInVolt)
        SetPanels("Step 2 : Offset", actionDescription, False, True, False, False, False)
    End Sub
    Private Sub StateMachineKalDacGainMaxBestimmen()
        SetActiveButtonMode(ButtonMode.Steps)
        Dim actionDescription As String = String.Format(Globalization.CultureInfo.CurrentCulture, "The output voltage of DAC {0} has been set to {1}V.", calibrationData.DacChannel, GainOutputInVolt)
        SetPanels("Step 3 : Gain Max", actionDescription, False, True, False, False, False)
    End Sub
    Private Sub StateMachineKalDacGainMinBestimmen()
        SetActiveButtonMode(ButtonMode.Steps)
        ' Gain Min uses the negated gain voltage, -9.375 V.
        Dim actionDescription As String = String.Format(Globalization.CultureInfo.CurrentCulture, "The output voltage of DAC {0} has been set to {1}V.", calibrationData.DacChannel, -GainOutputInVolt)
        SetPanels("Step 4 : Gain Min", actionDescription, False, True, False, False, False)
    End Sub
    ''' <summary>
    ''' Shows the Finished page with Continue and clears first, so the next channel selection shows
    ''' the Start buttons with Undo all enabled. In restore mode it ends the whole flow instead.
    ''' </summary>
    Private Sub StateMachineKalFertig()
        SetActiveButtonMode(ButtonMode.Completed)
        first = False
        ' Stays empty for modes other than DAC and ADC, so the Finished page then shows no
        ' description.
        Dim finishedText As String = ""
        Select Case calibrationData.Mode
            Case CalibrationMode.Dac
                finishedText = String.Format(Globalization.CultureInfo.CurrentCulture, "Finished calibrating DAC channel {0}.", calibrationData.DacChannel)
            Case CalibrationMode.Adc
                finishedText = String.Format(Globalization.CultureInfo.CurrentCulture, "Finished calibrating ADC{0} for PGA-Gain {1}.", calibrationData.AdcNumber, calibrationData.PgaGain)
            Case CalibrationMode.RestoreFromFile
                MessageBox.Show("Calibration data has been successfully restored from file.", "ADtest - Restore from file", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DisableCalibration()
                RaiseEvent CalibrationRestoreFromFileFinished()
                Exit Sub
        End Select
        SetPanels("Finished", finishedText, False, False, True, False, False)
    End Sub
    ''' <summary>
    ''' Asks the user to apply the offset voltage divided by the PGA gain. Since OffsetOutputInVolt
    ''' is 0, this is 0 V for any gain.
    ''' </summary>
    Private Sub StateMachineKalAdcOffsetUserInput()
        SetActiveButtonMode(ButtonMode.Steps)
        'Eingangsspannung = Gewünschter PGA-Ausgang / PGA-Gain
        Dim actionDescription As String = String.Format(Globalization.CultureInfo.CurrentCulture, "Apply {0}V to input channel {1}.", OffsetOutputInVolt / calibrationData.PgaGain, calibrationData.AdcNumber)
        SetPanels("Step 2 : Offset", actionDescription.ToString, False, True, False, False, False)
    End Sub
    ''' <summary>
    ''' Runs after the controller has measured: GetValues fetches the readings, then the offset is
    ''' calculated and checked. A valid offset is sent and the flow moves on to Gain Max. Otherwise
    ''' the user is warned, the state is set back to offset input, and the input page appears again
    ''' once the controller reports that state.
    ''' </summary>
    Private Sub StateMachineKalAdcOffsetCalculate()
        DoJob(CalibrationJob.GetValues)
        calibrationData.CalculateAdcOffset()
        If calibrationData.AdcOffsetOk() Then
            DoJob(CalibrationJob.SetOffset)
            SetState(CalibrationState.KalAdcOffsetSet)
            WaitForState(CalibrationState.KalAdcGainMaxUserInput)
        Else
            UserMessageAdcCalibration("Offset")
            SetState(CalibrationState.KalAdcOffsetUserInput)
            WaitForState(CalibrationState.KalAdcOffsetUserInput)
        End If
    End Sub
    ''' <summary>
    ''' With PGA gain 4, the text asks for 9.375 / 4 = 2.34375 V.
    ''' </summary>
    Private Sub StateMachineKalAdcGainMaxUserInput()
        SetActiveButtonMode(ButtonMode.Steps)
        Dim actionDescription As String = String.Format(Globalization.CultureInfo.CurrentCulture, "Apply {0}V to input channel {1}.", GainOutputInVolt / calibrationData.PgaGain, calibrationData.AdcNumber)
        SetPanels("Step 2 : Gain Max", actionDescription, False, True, False, False, False)
    End Sub
    ''' <summary>
    ''' Unlike the offset, a valid Gain Max is not sent yet; it stays in calibrationData until Gain
    ''' Min is also valid. On failure the user retypes the Gain Max reading.
    ''' </summary>
    Private Sub StateMachineKalAdcGainMaxCalculate()
        DoJob(CalibrationJob.GetValues)
        calibrationData.CalculateAdcGainMax(calibrationData.CalibrationCoreData.AlreViaSystemType)
        If calibrationData.AdcGainMaxOk() Then
            SetState(CalibrationState.KalAdcGainMinUserInput)
            WaitForState(CalibrationState.KalAdcGainMinUserInput)
        Else
            UserMessageAdcCalibration("Gain")
            SetState(CalibrationState.KalAdcGainMaxUserInput)
            WaitForState(CalibrationState.KalAdcGainMaxUserInput)
        End If
    End Sub
    Private Sub StateMachineKalAdcGainMinUserInput()
        SetActiveButtonMode(ButtonMode.Steps)
        Dim actionDescription As String = String.Format(Globalization.CultureInfo.CurrentCulture, "Apply {0}V to input channel {1}.", -GainOutputInVolt / calibrationData.PgaGain, calibrationData.AdcNumber)
        SetPanels("Step 2 : Gain Min", actionDescription, False, True, False, False, False)
    End Sub
    ''' <summary>
    ''' Only when Gain Min is valid are both halves combined by CalculateAdcGain and sent with
    ''' SetGain; the channel then ends in KalFertig.
    ''' </summary>
    Private Sub StateMachineKalAdcGainMinCalculate()
        DoJob(CalibrationJob.GetValues)
        calibrationData.CalculateAdcGainMin(calibrationData.CalibrationCoreData.AlreViaSystemType)
        If calibrationData.AdcGainMinOk() Then
            calibrationData.CalculateAdcGain()
            DoJob(CalibrationJob.SetGain)
            SetState(CalibrationState.KalAdcGainSet)
            WaitForState(CalibrationState.KalFertig)
        Else
            UserMessageAdcCalibration("Gain")
            SetState(CalibrationState.KalAdcGainMinUserInput)
            WaitForState(CalibrationState.KalAdcGainMinUserInput)
        End If
    End Sub
    ''' <summary>
    ''' Dispatches on the state last set or awaited. Every state passed to WaitForState in this form
    ''' has a case here. States that are only sent, such as the Measure, Set and Undo states, have
    ''' none.
    ''' </summary>
    Private Sub StateMachine()
        Select Case calibrationData.State
            Case CalibrationState.KalBereitFuerStart
                StateMachineKalBereitFuerStart()
            Case CalibrationState.KalBereitFuerStartKanal
                StateMachineKalBereitFuerStartKanal()
            Case CalibrationState.KalDacOffsetBestimmen
                StateMachineKalDacOffsetBestimmen()
            Case CalibrationState.KalDacGainMaxBestimmen
                StateMachineKalDacGainMaxBestimmen()
            Case CalibrationState.KalDacGainMinBestimmen
                StateMachineKalDacGainMinBestimmen()
            Case CalibrationState.KalFertig
                StateMachineKalFertig()
            Case CalibrationState.KalAdcOffsetUserInput
                StateMachineKalAdcOffsetUserInput()
            Case CalibrationState.KalAdcOffsetCalculate
                StateMachineKalAdcOffsetCalculate()
            Case CalibrationState.KalAdcGainMaxUserInput
                StateMachineKalAdcGainMaxUserInput()
            Case CalibrationState.KalAdcGainMaxCalculate
                StateMachineKalAdcGainMaxCalculate()
            Case CalibrationState.KalAdcGainMinUserInput
                StateMachineKalAdcGainMinUserInput()
            Case CalibrationState.KalAdcGainMinCalculate
                StateMachineKalAdcGainMinCalculate()
        End Select
    End Sub
#End Region
#Region "Private Methods"
    ''' <summary>
    ''' Warning for an offset or gain that the calculation rejected; the caller then returns to the
    ''' matching input step.
    ''' </summary>
    Private Shared Sub UserMessageAdcCalibration(ByVal offsetOrGain As String)
        Dim text As New Text.StringBuilder
        text.AppendLine(String.Format(Globalization.CultureInfo.CurrentCulture, "The calculatet {0} is out of range.", offsetOrGain))
        text.AppendLine("Make sure the applied voltage is correct.")
        MessageBox.Show(text.ToString, "Invalid input", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
    ''' <summary>
    ''' The timer is switched off first, so ticks do not overlap while the event handler or the next
    ''' state's method runs. It is switched back on only while the awaited state has not arrived.
    ''' Each tick sends the current Job, which WaitForState set to GetState.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        OnCalibrationJob(New CalibrationJobEventArgs(calibrationData))
        If calibrationData.State = stateToWaitFor Then
            If undo Then
                undo = False
                ' Replacing KalFertig here makes StateMachine show channel selection instead of
                ' the Finished page after an undo.
                calibrationData.State = CalibrationState.KalBereitFuerStartKanal
            End If
            StateMachine()
        Else
            Timer1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Does not block: it arms the timer and returns, so callers must not assume the state has
    ''' changed when it returns.
    ''' </summary>
    Private Sub WaitForState(ByVal stateToWaitFor As CalibrationState)
        Me.stateToWaitFor = stateToWaitFor
        calibrationData.Job = CalibrationJob.GetState
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' The state is written to calibrationData first, so the SetState job carries it.
    ''' </summary>
    Private Sub SetState(ByVal stateToSet As CalibrationState)
        calibrationData.State = stateToSet
        DoJob(CalibrationJob.SetState)
    End Sub
    Private Sub SetMode(ByVal modeToSet As CalibrationMode)
        If Not IsNothing(modeToSet) Then
            calibrationData.Mode = modeToSet
        End If
        DoJob(CalibrationJob.SetMode)
    End Sub
    ''' <summary>
    ''' Resends the current mode unchanged.
    ''' </summary>
    Private Sub SetMode()
        SetMode(calibrationData.Mode)
    End Sub
    Private Sub SetDacChannel(ByVal dacChannel As Integer)
        calibrationData.DacChannel = dacChannel
        DoJob(CalibrationJob.SetDacChannel)
    End Sub
    ''' <summary>
    ''' Every controller request passes through here. RaiseEvent runs the handlers synchronously, so
    ''' code after DoJob runs only after they return, which is why errorFromAlreViaController can be
    ''' checked right after it.
    ''' </summary>
    Private Sub DoJob(ByVal job As CalibrationJob)
        Me.calibrationData.Job = job
        OnCalibrationJob(New CalibrationJobEventArgs(calibrationData))
    End Sub
    ''' <summary>
    ''' The third SetButtons argument enables the left button. Undo all is enabled only in Start
    ''' mode, which appears after the first finished channel. StepsLocked keeps the current button
    ''' texts.
    ''' </summary>
    Private Sub SetActiveButtonMode(ByVal buttonMode As ButtonMode)
        Me.activeButtonMode = buttonMode
        Select Case activeButtonMode
            Case ButtonMode.FirstStart
                SetButtons(True, False, True, "&Start", "&Close")
            Case ButtonMode.FirstStartLocked
                SetButtons(True, False, False, "&Start", "&Close")
            Case ButtonMode.Start
                SetButtons(True, True, True, "&Start", "&Close")
            Case ButtonMode.StartLocked
                SetButtons(True, True, False, "&Start", "&Close")
            Case ButtonMode.Steps
                SetButtons(True, False, True, "&Next", "&Cancel")
            Case ButtonMode.Completed
                SetButtons(True, False, True, "C&ontinue", "&Close")
            Case ButtonMode.StepsLocked
                SetButtons(True, False, False, LeftButton.Text, RightButton.Text)
            Case ButtonMode.File
                SetButtons(False, False, True, "&OK", "&Cancel")
            Case ButtonMode.FileLocked
                SetButtons(False, False, False, "&OK", "&Cancel")
        End Select
    End Sub
    Private Sub SetButtons(ByVal undoAllButtonVisible As Boolean, ByVal undoAllButtonEnabled As Boolean, ByVal leftButtonEnabled As Boolean, ByVal leftButtonText As String, ByVal rightButtonText As String)
        UndoAllButton.Visible = undoAllButtonVisible
        UndoAllButton.Enabled = undoAllButtonEnabled
        LeftButton.Enabled = leftButtonEnabled
        LeftButton.Text = leftButtonText
        RightButton.Text = rightButtonText
    End Sub
    Private Sub SetFormTextByCalibrationMode()
        Select Case calibrationData.Mode
            Case CalibrationMode.Adc
                Me.Text = "ADC Calibration"
            Case CalibrationMode.Dac
                Me.Text = "DAC Calibration"
            Case CalibrationMode.WriteToFile
                Me.Text = "Calibration"
            Case CalibrationMode.RestoreFromFile
                Me.Text = "Calibration"
            Case Else
                Me.Text = "Unknown"
        End Select
    End Sub
    ''' <summary>
    ''' All panels are hidden before the flagged ones are shown, so exactly those end up visible;
    ''' layout is suspended meanwhile. The voltage box is cleared on every page change, so an
    ''' earlier reading is not submitted again.
    ''' </summary>
    Private Sub SetPanels(ByVal caption As String, ByVal description As String, ByVal showAdcAndPgaPanel As Boolean, ByVal showVoltagePanel As Boolean, ByVal showEmptyPanel As Boolean, ByVal showDacPanel As Boolean, ByVal showFilePanel As Boolean)
        TableLayoutPanel2.SuspendLayout()
        StepGroupBox.Text = caption
        StepDiscriptionLabel.Text = description
        AdcAndPgaPanel.Visible = False
        VoltagePanel.Visible = False
        EmptyPanel.Visible = False
        DacPanel.Visible = False
        FilePanel.Visible = False
        AdcAndPgaPanel.Visible = showAdcAndPgaPanel
        VoltagePanel.Visible = showVoltagePanel
        EmptyPanel.Visible = showEmptyPanel
        DacPanel.Visible = showDacPanel
        FilePanel.Visible = showFilePanel
        UInVoltsTextBox.Text = ""
        If showVoltagePanel Then UInVoltsTextBox.Focus()
        TableLayoutPanel2.ResumeLayout()
    End Sub
    ''' <summary>
    ''' PGA choices are 1 and 2, plus 4 and 8 for systems other than XA20RevA. On XA20RevA outside
    ''' fast mode the PGA choice is hidden and the selected gain stays at 1. The channel combos list
    ''' 1 to N; with N below 1 they stay empty, and CInt of the missing selection gives channel 0 in
    ''' LeftButton_Click.
    ''' </summary>
    Private Sub InitPanels()
        PgaGainComboBox.Items.Clear()
        PgaGainComboBox.Items.Add("1")
        PgaGainComboBox.Items.Add("2")
        PgaGainComboBox.Visible = True
        PgaGainLabel.Visible = True

        If calibrationData.CalibrationCoreData.AlreViaSystemType = AlreViaSystemType.XA20RevA AndAlso _
        (Not HauptForm.XA20FastMode) Then
            PgaGainComboBox.Visible = False
            PgaGainLabel.Visible = False
        End If
        If calibrationData.CalibrationCoreData.AlreViaSystemType <> AlreViaSystemType.XA20RevA Then
            PgaGainComboBox.Items.Add("4")
            PgaGainComboBox.Items.Add("8")
        End If
        PgaGainComboBox.SelectedIndex = 0

        AdcNumberComboBox.SelectedIndex = 0

        DacNumberComboBox.Items.Clear()
        If calibrationData.NumberOfDacs >= 1 Then
            For index As Integer = 1 To calibrationData.NumberOfDacs
                DacNumberComboBox.Items.Add(index)
            Next
            DacNumberComboBox.SelectedIndex = 0
        End If

        AdcNumberComboBox.Items.Clear()
        If calibrationData.NumberOfAdcs >= 1 Then
            For index As Integer = 1 To calibrationData.NumberOfAdcs
                AdcNumberComboBox.Items.Add(index)
            Next
            AdcNumberComboBox.SelectedIndex = 0
        End If

        UInVoltsTextBox.Text = ""
        FileLabel.Text = ""
    End Sub
#End Region
#Region "GUI Events"

    ''' <summary>
    ''' In start, completed and file modes this closes the form, and its FormClosing handler then
    ''' switches calibration off. During steps it cancels the current channel: KalUndoKanal is sent,
    ''' and once KalFertig arrives the undo flag sends the form back to channel selection.
    ''' </summary>
    Private Sub RightButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightButton.Click
        Select Case activeButtonMode
            Case ButtonMode.FirstStart, ButtonMode.FirstStartLocked, ButtonMode.Start, ButtonMode.StartLocked, ButtonMode.Completed, ButtonMode.File
                Close()
            Case ButtonMode.Steps, ButtonMode.StepsLocked
                undo = True
                SetState(CalibrationState.KalUndoKanal)
                WaitForState(CalibrationState.KalFertig)
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same undo path as a channel cancel but sends KalUndoAlle; the button is enabled
    ''' only in Start mode.
    ''' </summary>
    Private Sub UndoAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UndoAllButton.Click
        undo = True
        SetState(CalibrationState.KalUndoAlle)
        WaitForState(CalibrationState.KalFertig)
    End Sub
    ''' <summary>
    ''' What the left button does depends on the state. At channel selection it starts the chosen
    ''' channel; in a step it checks the typed meter reading and moves on. Invalid input exits
    ''' without locking the buttons, so the user can correct it.
    ''' </summary>
    Private Sub LeftButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftButton.Click
        Select Case activeButtonMode
            Case ButtonMode.FirstStart, ButtonMode.Start, ButtonMode.Steps
                Dim offsetInVolt As Double
                Dim gainMaxInVolt As Double
                Dim gainMinInVolt As Double
                Dim adcOffsetInVolt As Double
                Dim adcGainMaxInVolt As Double
                Dim adcGainMinInVolt As Double
                Select Case calibrationData.State
                    Case CalibrationState.KalBereitFuerStartKanal
                        Select Case calibrationData.Mode
                            Case CalibrationMode.Dac
                                ' The DAC channel is sent before KalStartKanalInit, so the
                                ' controller knows which output the channel start refers to.
                                SetDacChannel(CInt(DacNumberComboBox.SelectedItem))
                                SetState(CalibrationState.KalStartKanalInit)
                                WaitForState(CalibrationState.KalDacOffsetBestimmen)
                            Case CalibrationMode.Adc
                                calibrationData.AdcNumber = CInt(AdcNumberComboBox.SelectedItem)
                                DoJob(CalibrationJob.SetAdcNumber)
                                ' The PGA gain is stored and announced through PgaGainChanged
                                ' before the channel starts. It later scales the accepted input
                                ' ranges and the voltages shown.
                                calibrationData.PgaGain = CInt(PgaGainComboBox.SelectedItem)
                                OnPgaGainChanged(New PgaGainEventArgs(calibrationData.PgaGain))
                                SetState(CalibrationState.KalStartKanalInit)
                                WaitForState(CalibrationState.KalAdcOffsetUserInput)
                        End Select
                    Case CalibrationState.KalDacOffsetBestimmen
                        ' DAC steps pass a gain factor of 1, so the range is used unscaled; the
                        ' offset is converted and sent at once.
                        If ParseUserInputVoltage(UserInputOffsetRatedValueInVolt, UserInputOffsetMarginInVolt, 1, offsetInVolt) Then
                            calibrationData.CalculateDacOffsetInDigits(offsetInVolt)
                            DoJob(CalibrationJob.SetOffset)
                            SetState(CalibrationState.KalDacOffsetSetzen)
                            WaitForState(CalibrationState.KalDacGainMaxBestimmen)
                        Else
                            Exit Sub
                        End If
                    Case CalibrationState.KalDacGainMaxBestimmen
                        If ParseUserInputVoltage(UserInputGainRatedValueInVolt, UserInputGainMarginInVolt, 1, gainMaxInVolt) Then
                            ' Gain Max is only calculated here; nothing is sent until Gain Min
                            ' combines both into the gain in digits.
                            calibrationData.CalculateDacGainMax(UserInputGainRatedValueInVolt, gainMaxInVolt)
                            SetState(CalibrationState.KalDacGainMinInit)
                            WaitForState(CalibrationState.KalDacGainMinBestimmen)
                        Else
                            Exit Sub
                        End If
                    Case CalibrationState.KalDacGainMinBestimmen
                        If ParseUserInputVoltage(-UserInputGainRatedValueInVolt, UserInputGainMarginInVolt, 1, gainMinInVolt) Then
                            calibrationData.CalculateDacGainMin(-UserInputGainRatedValueInVolt, gainMinInVolt)
                            calibrationData.CalculateDacGainInDigits()
                            DoJob(CalibrationJob.SetGain)
                            SetState(CalibrationState.KalDacGainSetzen)
                            WaitForState(CalibrationState.KalFertig)
                        Else
                            Exit Sub
                        End If
                    Case CalibrationState.KalAdcOffsetUserInput
                        ' With PGA gain 2, offsets between -0.025 V and 0.025 V are accepted.
                        If ParseUserInputVoltage(UserInputOffsetRatedValueInVolt, UserInputOffsetMarginInVolt, calibrationData.PgaGain, adcOffsetInVolt) Then
                            ' The offset reading is converted to digits here only for XA20RevA and
                            ' GoldII; for other system types this step leaves UserInputInDigits
                            ' untouched.
                            Select Case calibrationData.CalibrationCoreData.AlreViaSystemType
                                Case AlreViaSystemType.XA20RevA, AlreViaSystemType.GoldII
                                    'Muss nod20-Bits gerechnet werden, da AlreViaController das brauch.
                                    'GoldII und XA20revA (mit AlreVia-Gold-II) rechnen intern mit 18 Bits.
                                    calibrationData.UserInputInDigits = Tools.VoltToDigit(adcOffsetInVolt, CalibrationResultNod20.Bit18, calibrationData.PgaGain)
                            End Select
                            SetState(CalibrationState.KalAdcOffsetMeasure)
                            WaitForState(CalibrationState.KalAdcOffsetCalculate)
                        Else
                            Exit Sub
                        End If
                    Case CalibrationState.KalAdcGainMaxUserInput
                        ' With PGA gain 2, Gain Max readings from 4.4375 V to 4.9375 V are
                        ' accepted; the ADC gain readings are handed over in volts.
                        If ParseUserInputVoltage(UserInputGainRatedValueInVolt, UserInputGainMarginInVolt, calibrationData.PgaGain, adcGainMaxInVolt) Then
                            calibrationData.UserInputInVolts = adcGainMaxInVolt
                            SetState(CalibrationState.KalAdcGainMaxMeasure)
                            WaitForState(CalibrationState.KalAdcGainMaxCalculate)
                        Else
                            Exit Sub
                        End If
                    Case CalibrationState.KalAdcGainMinUserInput
                        ' With PGA gain 1, Gain Min readings must lie between -9.875 V and -8.875
                        ' V.
                        If ParseUserInputVoltage(-UserInputGainRatedValueInVolt, UserInputGainMarginInVolt, calibrationData.PgaGain, adcGainMinInVolt) Then
                            calibrationData.UserInputInVolts = adcGainMinInVolt
                            SetState(CalibrationState.KalAdcGainMinMeasure)
                            WaitForState(CalibrationState.KalAdcGainMinCalculate)
                        Else
                            Exit Sub
                        End If
                End Select
                'Wartezustand, während in StateMachine das Update des Window passiert, wie zum Beispiel die nächsten Texte
                SetActiveButtonMode(ButtonMode.StepsLocked)
                ' Keeps the step caption but replaces the text with a working note and the empty
                ' panel until the next state's method redraws the page.
                SetPanels(StepGroupBox.Text, "Working ...", False, False, True, False, False)
            Case ButtonMode.Completed
                ' Continue sends the controller back to KalBereitFuerStartKanal and waits for it,
                ' which redraws channel selection with the Start buttons.
                SetState(CalibrationState.KalBereitFuerStartKanal)
                WaitForState(CalibrationState.KalBereitFuerStartKanal)
            Case ButtonMode.File
                Select Case calibrationData.Mode
                    Case CalibrationMode.WriteToFile
                End Select
            Case Else
                'from now on buttons are locked
        End Select
    End Sub
    ''' <summary>
    ''' Accepts the text in UInVoltsTextBox only if it parses as a number in the current culture and
    ''' lies within rated ± margin, with both limits divided by pgaGain. On failure it shows an
    ''' error, refocuses the box and returns False, leaving resultInVolt unchanged.
    ''' </summary>
    Private Function ParseUserInputVoltage(ByVal ratedVoltageInVolt As Double, ByVal marginInVolt As Double, ByVal pgaGain As Integer, ByRef resultInVolt As Double) As Boolean
        'Werte unter PGA berücksichtigen
        Dim minimum As Double = (ratedVoltageInVolt - marginInVolt) / pgaGain
        Dim maximum As Double = (ratedVoltageInVolt + marginInVolt) / pgaGain

        Dim message As String = ""
        Dim tempResult As Double

        If Not Double.TryParse(UInVoltsTextBox.Text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, tempResult) Then
            message = "Input is not a number."
        ElseIf Not Tools.CheckLimits(tempResult, maximum, minimum) Then
            ' The limits use the culture's default number of fixed-point decimals; with two
            ' decimals, a range of ±0.0125 V is shown as -0.01V and 0.01V.
            message = String.Format(Globalization.CultureInfo.CurrentCulture, "Voltage should be between {0:F}V and {1:F}V ", minimum, maximum)
        Else
            resultInVolt = tempResult
            Return True
        End If

        MessageBox.Show(message, "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
        UInVoltsTextBox.Focus()
        Return False
    End Function
#End Region
End Class
End Namespace
