' Main window of a test tool that drives an AlreVia system through one AlreViaController and
' adapts its controls and menus to the connected system type and its installed extensions. Load
' creates the controller and the dialogs, then wires control events to controller setters and
' controller events back to the controls. Shown shows a warning and then opens the boot dialog. A
' successful start raises StartErfolgreich, which leads to InitNachStart and SetGui, and SetGui
' rebuilds the PGA menu, the title and all visibility through SetGuiElements and
' SetExtensionsMenu. The XA20 mux bit fields are shared state: SetExtensionsMenu writes them and
' SetFensterText reads them. Controller errors and invalid processes both reopen the boot dialog
' through BootShowNachFehler.
Imports AlreVia.Driver
Imports AlreVia.Hilfsfunktionen

Namespace ADtest
Public Class HauptForm

    ''' <summary>
    ''' The single controller for the form. It is created in InstanzenErzeugen, and every event
    ''' subscription and hardware call goes through it. HauptForm_FormClosing calls it, so it must
    ''' exist before the form can close.
    ''' </summary>
    Public alreviaController As AlreViaController

    ''' <summary>
    ''' These dialogs are created once in InstanzenErzeugen and reused through ShowDialog, so their
    ''' state carries over from one opening to the next.
    ''' </summary>
    Dim WithEvents bootFenster As BootForm
    Dim WithEvents erweiterungenVerwaltenFenster As ErweiterungenVerwaltenForm
    Dim WithEvents infoFenster As InfoForm
    Dim WithEvents kalibrierungFenster As CalibrationForm
    Dim WithEvents counterFenster As CounterForm
    ''' <summary>
    ''' Within this form these two bits are only set to True, in SetExtensionsMenu, when the
    ''' matching XA20 mux extension is installed. Together they pick the title suffix: neither gives
    ''' M1, Bit0 alone gives F, Bit1 alone gives M2, both give M4.
    ''' </summary>
    Public XA20MUX_Fast_Bit0 As Boolean
    Public XA20MUX_Fast_Bit1 As Boolean
    ''' <summary>
    ''' Computed in SetExtensionsMenu. It is True only on XA20 when Bit0 is set, Bit1 is not, and
    ''' the analog inputs are visible.
    ''' </summary>
    Public XA20FastMode As Boolean

#Region "Haupt_Load"

    ''' <summary>
    ''' InstanzenErzeugen must run first because every later step reads alreviaController. The ADC
    ''' items are created before SetGui because SetAdcMenu and AdcInit walk that dropdown; without
    ''' the items no resolution gets marked.
    ''' </summary>
    Private Sub Haupt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InstanzenErzeugen()
        Call CreateAdcToolStripMenuItems()
        Call SetGui()
        Call CenterToScreen()
        ' Last, because its Application.Exit closes the form, whose FormClosing needs the controller.
        Call CheckIfAlreviaRestrictedModeIsEnabled()
    End Sub

    ''' <summary>
    ''' Builds the controller and the dialogs and subscribes all cross-object events. The AddHandler
    ''' calls are never undone, so this must run only once, or each event would be handled twice.
    ''' </summary>
    Private Sub InstanzenErzeugen()

        'Instances
        alreviaController = New AlreViaController()
        erweiterungenVerwaltenFenster = New ErweiterungenVerwaltenForm(alreviaController.Erweiterungen)
        infoFenster = New InfoForm(alreviaController.Erweiterungen)
        kalibrierungFenster = New CalibrationForm()
        counterFenster = New CounterForm()
        bootFenster = New BootForm()

        'Boot
        AddHandler bootFenster.ExitApplication, AddressOf ExitApplication
        ' The boot dialog starts the controller directly. The controller reports the outcome back
        ' to the boot dialog through the five Start events below.
        AddHandler bootFenster.StartAlreVia, AddressOf alreviaController.Start

        AddHandler alreviaController.StartAbgebrochen, AddressOf bootFenster.StartAbgebrochen
        AddHandler alreviaController.StartErfolgreich, AddressOf bootFenster.StartErfolgreich
        AddHandler alreviaController.StartFehler, AddressOf bootFenster.StartFehler
        AddHandler alreviaController.StartSystemBereitsGebootet, AddressOf bootFenster.StartSystemBereitsGebootet
        AddHandler alreviaController.StartTiCoRunning, AddressOf bootFenster.StartTiCoRunning

        'DIO
        AddHandler Dio32.IOConfigurationHasChanged, AddressOf alreviaController.SetDioIOConfiguration
        ' Dio32 and DioLight16 both feed the same controller setter. SetGui shows at most one of
        ' them for a given system type.
        AddHandler Dio32.ValueHasChanged, AddressOf alreviaController.SetDioOutput
        AddHandler DioLight16.ValueHasChanged, AddressOf alreviaController.SetDioOutput

        'Aout
        AddHandler Aout.ValueHasChanged, AddressOf alreviaController.SetAnalogOutput

        'Erfolgreicher Start
        AddHandler alreviaController.StartErfolgreich, AddressOf InitNachStart

        'Arvalues
        AddHandler alreviaController.DioInputValuesUpdated, AddressOf Dio32.SetInputValue
        ' The same input word goes to both DIO controls, whether they are visible or not.
        AddHandler alreviaController.DioInputValuesUpdated, AddressOf DioLight16.SetInputValue
        ' Both XA20 nibble controls receive the whole extended input word.
        AddHandler alreviaController.DioExtInputValuesUpdated, AddressOf Dio8_Nibble0_XA20.SetInputValue
        AddHandler alreviaController.DioExtInputValuesUpdated, AddressOf Dio8_Nibble1_XA20.SetInputValue
        ' The form decodes bits 8 to 27 of the extended input word itself in ExtInputHandler.
        AddHandler alreviaController.DioExtInputValuesUpdated, AddressOf ExtInputHandler
        AddHandler alreviaController.AinValuesUpdated, AddressOf Ain.SetValuesInDigits

        'Prozesse nicht OK
        AddHandler alreviaController.ProzesseNichtOk, AddressOf ProzesseNichtOkHandler

        'ADC, ADC_READ/WRITE
        AddHandler kalibrierungFenster.CalibrationJobToDo, AddressOf alreviaController.CalibrationJobEventHandler

        'PGA_GAIN
        AddHandler kalibrierungFenster.PgaGainChanged, AddressOf PgaGainChangedInCalibration

        'AlreViaControllerExceptionHandler
        AddHandler alreviaController.AlreViaControllerException, AddressOf counterFenster.AlreViaControllerExceptionHandler
        ' A controller exception fans out to the counter dialog and the calibration dialog, each
        ' through its own handler.
        AddHandler alreviaController.AlreViaControllerException, AddressOf kalibrierungFenster.AlreViaControllerExceptionHandler
        ' The form's own handler marks the status as disconnected and reopens the boot dialog.
        AddHandler alreviaController.AlreViaControllerException, AddressOf AlreViaControllerExceptionHandler

        'new counter values
        AddHandler alreviaController.CNTValuesUpdated, AddressOf counterFenster.CNTUpdate

    End Sub

    Private Shared Sub CheckIfAlreviaRestrictedModeIsEnabled()
        ' Reads a Shared flag of the controller class, so it works without an instance. When the
        ' flag is False this method does nothing.
        If AlreViaController.AlreviaRestrictedModeEnabled Then
            MessageBox.Show(
                "This program has no access to AlreVia-systems, because the AlreVia RESTRICTED MODE is enabled." & vbCrLf &
                "For full access to the AlreVia developer software please contact the responsible person/company for this AlreVia installation or your system administrator.",
                "ADtest - Warning",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning,
                MessageBoxDefaultButton.Button1)
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Shown fires after Load. The modal warning must be confirmed before the boot dialog opens.
    ''' </summary>
    Private Sub HauptForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim builder As New System.Text.StringBuilder()
        builder.AppendLine("With ADtest you are able to manipulate the outputs")
        builder.AppendLine("of the selected AlreVia-System.")
        builder.AppendLine("")
        builder.AppendLine("Consider the consequences on the process connected")
        builder.AppendLine("to your AlreVia-System like sensors, actuators, etc.")
        MessageBox.Show(builder.ToString(),
                        "Warning!",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning,
                        MessageBoxDefaultButton.Button1)
        ' The menu handler ignores its arguments, so forwarding the Shown event's sender and args
        ' is harmless.
        Call BootToolStripMenuItem_Click(sender, e)
    End Sub

#End Region

#Region "Init & start"

    ''' <summary>
    ''' Runs on StartErfolgreich. SetGui is run again because the connected system type can differ
    ''' from the one seen at Load.
    ''' </summary>
    Private Sub InitNachStart()
        Call SetStatusMessage("Connected")
        Call SetGui()
    End Sub

    ''' <summary>
    ''' The six flags passed to SetGuiElements are Ain, Aout, Dio32, DioLight16, calibration menu
    ''' and XA20 extras. For example, GoldII passes True, True, True, False, True, False. GoldRevA,
    ''' Light16RevA and unknown types fall to Case Else and hide everything, though SetGuiElements
    ''' still sets their menus by type.
    ''' </summary>
    Private Sub SetGui()
        ' The PGA choices depend on the system type, so the menu is rebuilt first. That rebuild
        ' also resets the gain to 1.
        Call CreatePgaToolStripMenuItems()
        Call SetFensterText()
        Select Case alreviaController.AlreViaSystemTypeAktuell
            Case AlreViaSystemType.GoldII
                Call SetGuiElements(True, True, True, False, True, False)
            Case AlreViaSystemType.GoldRevB
                Call SetGuiElements(True, True, True, False, False, False)
            Case AlreViaSystemType.Light16RevB
                Call SetGuiElements(True, True, False, True, False, False)
            Case AlreViaSystemType.XA20RevA
                alreviaController.SetCalDate()
                Call SetGuiElements(True, True, False, False, True, True)
            Case AlreViaSystemType.GoldIII
                Call SetGuiElements(True, True, True, False, False, False)
            Case Else
                Call SetGuiElements(False, False, False, False, False, False)
        End Select
    End Sub

    ''' <summary>
    ''' The first call, from SetGui, happens before SetExtensionsMenu has set the mux bits. For that
    ''' reason the XA20 branch of SetExtensionsMenu calls this again.
    ''' </summary>
    Private Sub SetFensterText()
        Dim prozessNameSuffix As String = ""
        Select Case alreviaController.AlreViaSystemTypeAktuell
            Case AlreViaSystemType.GoldRevB, AlreViaSystemType.GoldRevA
                prozessNameSuffix = " - Gold"
            Case AlreViaSystemType.Light16RevB, AlreViaSystemType.Light16RevA
                prozessNameSuffix = " - Light16"
            Case AlreViaSystemType.XA20RevA
                ' The four conditions cover every combination of the two bits, so exactly one
                ' suffix is chosen. For example, Bit0 True and Bit1 False gives the title "ADtest
                ' - X-A20-F".
                If Not XA20MUX_Fast_Bit0 And Not XA20MUX_Fast_Bit1 Then prozessNameSuffix = " - X-A20-M1"
                If XA20MUX_Fast_Bit0 And Not XA20MUX_Fast_Bit1 Then prozessNameSuffix = " - X-A20-F"
                If Not XA20MUX_Fast_Bit0 And XA20MUX_Fast_Bit1 Then prozessNameSuffix = " - X-A20-M2"
                If XA20MUX_Fast_Bit0 And XA20MUX_Fast_Bit1 Then prozessNameSuffix = " - X-A20-M4"
            Case AlreViaSystemType.GoldIII
                prozessNameSuffix = " - Gold III"
            Case AlreViaSystemType.GoldII
                prozessNameSuffix = " - Gold II"
            Case Else
                prozessNameSuffix = ""
        End Select
        Text = "ADtest" & prozessNameSuffix
    End Sub

    Private Sub SetGuiElements(ByVal showAin As Boolean,
                               ByVal showAout As Boolean,
                               ByVal showDio32 As Boolean,
                               ByVal showDioLight16 As Boolean,
                               ByVal showCalibration As Boolean,
                               ByVal showAdditionalXA20 As Boolean)
        ' Layout of the panel is suspended for the whole batch of visibility changes and resumed
        ' at the end of this method.
        TableLayoutPanel1.SuspendLayout()

        'AIN
        Ain.Visible = showAin
        ' The channel count comes from the controller. Only XA20 turns channel multiplexing off.
        Ain.NumberOfChannels = alreviaController.GetAinNumberOfChannels()
        If alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then
            Ain.ChannelMultiplex = False
        Else
            Ain.ChannelMultiplex = True
        End If

        'AOUT
        Aout.Visible = showAout
        ' Reset to 2 on every rebuild. SetExtensionsMenu may then raise it to 4 or 8 for an
        ' installed extension, so a removed extension falls back to 2.
        Aout.NumberOfChannels = 2

        'Alle Aout-Kanäle auf Null Volt setzen
        For i = 1 To 8
            ' Each control index gets the digit value AioHelper computes for 0 V. The controller,
            ' separately, is sent the fixed raw value 32768 for channels 1 to 8.
            Aout(i) = AioHelper.VoltageToDigits(0)
            alreviaController.SetAnalogOutput(i, 32768)
        Next

        'Der 32768-Wert bedeutet bei XA20 8 Volt.
        If alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then
            ' Aout3 and Aout4 reach the controller only through their ValueHasChanged handlers
            ' further down, which send to channels 3 and 4.
            Aout3.ValueInDigits = AioHelper.VoltageToDigits(0)
            Aout4.ValueInDigits = AioHelper.VoltageToDigits(0)
        End If

        'DIO32
        Dio32.Visible = showDio32

        'DIOLIGHT16
        DioLight16.Visible = showDioLight16

        'XA20-Elemente
        FLPXA20.Visible = showAdditionalXA20
        CalInfoSeparator.Visible = showAdditionalXA20
        CalInfoToolStripMenuItem.Visible = showAdditionalXA20

        'Settings
        AnalogInputsPGAGainToolStripMenuItem.Visible = False
        ' The settings menus start hidden. XA20, GoldRevA and GoldRevB then get settings, PGA and
        ' ADC. Light16RevA and GoldIII get settings and PGA only. All other types get none of
        ' them. SetExtensionsMenu later overrides the PGA entry for XA20 and GoldIII.
        SettingsToolStripMenuItem.Visible = False
        ADCToolStripMenuItem.Visible = False
        Select Case alreviaController.AlreViaSystemTypeAktuell
            Case AlreViaSystemType.XA20RevA,
                 AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB
                SettingsToolStripMenuItem.Visible = True
                AnalogInputsPGAGainToolStripMenuItem.Visible = True
                ADCToolStripMenuItem.Visible = True
            Case AlreViaSystemType.Light16RevA, AlreViaSystemType.GoldIII
                SettingsToolStripMenuItem.Visible = True
                AnalogInputsPGAGainToolStripMenuItem.Visible = True
        End Select


        'ADC
        Call SetAdcMenu(alreviaController.AlreViaSystemTypeAktuell)
        Call AdcInit(alreviaController.AlreViaSystemTypeAktuell)

        'PGA
        Call PgaGainInit()

        'CALIBRATION
        Call SetExtensions()

        CalibrationToolStripMenuItem.Visible = showCalibration
        ' Re-enables the calibration menu on every rebuild, including one that happens while a
        ' write-to-file has it locked.
        Call UnlockCalibration()

        TableLayoutPanel1.ResumeLayout()

    End Sub

#End Region

    ''' <summary>
    ''' Walks the installed extensions and, per system type, turns each one either into a visibility
    ''' flag or into a direct change of a control. The flags are applied to the menu items after the
    ''' loop. All flags start False, so an extension menu item shows only if an installed extension
    ''' switched it on. noboard stays True on Gold RevA and RevB. On Light16 only Anybus or Profibus
    ''' clears it, and on XA20, GoldIII and GoldII any installed extension clears it.
    ''' </summary>
    Private Sub SetExtensionsMenu()

        Const Goldrevb = AlreViaSystemType.GoldRevB
        Const Goldreva = AlreViaSystemType.GoldRevA
        Const GoldII = AlreViaSystemType.GoldII
        Const GoldIII = AlreViaSystemType.GoldIII
        Const XA20 = AlreViaSystemType.XA20RevA
        Dim noboard As Boolean = True
        ' Aliases of the two XA20 mux extension types, used as Case labels below.
        Const XA20DO1 = ErweiterungsTyp.XA20MUX_Fast_Bit0
        Const XA20DO2 = ErweiterungsTyp.XA20MUX_Fast_Bit1
        ' Starts above every counter number from 1 to 7, so it can hold the minimum of the
        ' installed XA20 counters.
        Dim lowestCounterNumber As Integer = 1000
        Dim dioVisible As Boolean = False
        Dim counterVisible As Boolean = False
        Dim pwmVisible As Boolean = False
        Dim ssiVisible As Boolean = False
        Dim rsVisible As Boolean = False
        Dim canVisible As Boolean = False
        Dim compVisible As Boolean = False


        'alles auf unvisible
        counterFenster.Counter1.Visible = False
        counterFenster.Counter2.Visible = False
        counterFenster.Counter3.Visible = False
        counterFenster.Counter4.Visible = False
        counterFenster.Counter5.Visible = False
        counterFenster.Counter6.Visible = False
        counterFenster.Counter7.Visible = False
        counterFenster.Counter2.DescriptionVisible = False
        counterFenster.Counter3.DescriptionVisible = False
        counterFenster.Counter4.DescriptionVisible = False
        counterFenster.Counter5.DescriptionVisible = False
        counterFenster.Counter6.DescriptionVisible = False
        counterFenster.Counter7.DescriptionVisible = False

        'XA20 
        If alreviaController.AlreViaSystemTypeAktuell = XA20 Then
            ' On XA20 the optional IO groups start hidden. Each one reappears only when the
            ' matching extension type turns up in the loop.
            Ain.Visible = False
            Aout.Visible = False
            GBXA20Aout12Bit.Visible = False
            GBXA20Dio8.Visible = False
            GBXA20Diff.Visible = False
            GBXA20COMP.Visible = False
            Dio32.Visible = False
        End If

        'Sind Erweiterungen installiert? Welche?
        For Each aktuelleErweiterung As Erweiterung In alreviaController.Erweiterungen
            ' Only installed extensions count. A repeated extension is harmless because the flags
            ' are only ever set to True.
            If aktuelleErweiterung.Installiert Then

                Select Case alreviaController.AlreViaSystemTypeAktuell
                    Case Goldreva, Goldrevb

                        Select Case aktuelleErweiterung.Typ
                            Case ErweiterungsTyp.GoldIICanHS, ErweiterungsTyp.GoldIICanLS
                                ssiVisible = True
                                canVisible = True
                                rsVisible = True
                            Case ErweiterungsTyp.GoldIICnt
                                counterVisible = True
                            Case ErweiterungsTyp.GoldIICan
                                ' On Gold RevA and RevB this extension raises the output channel
                                ' count from 2 to 8.
                                Aout.NumberOfChannels = 8
                        End Select

                    Case AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB

                        Select Case aktuelleErweiterung.Typ
                            Case ErweiterungsTyp.GoldIICanType
                                counterVisible = True
                            Case ErweiterungsTyp.GoldIIDeviceNet
                                dioVisible = True
                            Case ErweiterungsTyp.GoldIIAnybus
                                noboard = False
                                dioVisible = True
                                counterVisible = True
                                ssiVisible = True
                            Case ErweiterungsTyp.GoldIIProfibus
                                noboard = False
                                dioVisible = True
                                counterVisible = True
                                ssiVisible = True
                                canVisible = True
                        End Select

                    Case XA20

                        ' On XA20 any installed extension clears noboard, whatever its type.
                        noboard = False
                        Select Case aktuelleErweiterung.Typ
                            Case ErweiterungsTyp.GoldIICnt
                                Ain.Visible = True
                            Case ErweiterungsTyp.GoldIIDA8
                                Aout.Visible = True
                            Case ErweiterungsTyp.GoldIIDA4
                                GBXA20Aout12Bit.Visible = True
                            Case ErweiterungsTyp.GoldIIStorage16
                                GBXA20Dio8.Visible = True
                            Case ErweiterungsTyp.GoldIICanType
                                GBXA20Diff.Visible = True
                            Case ErweiterungsTyp.GoldIIAnybus
                                'keine Komponente also kein if
                                Dio32.Visible = True
                            Case ErweiterungsTyp.XA20CANRS
                                canVisible = True
                                rsVisible = True
                            Case ErweiterungsTyp.XA20CNT1
                                counterFenster.Counter1.Visible = True
                                ' Keeps the minimum of the installed counters. For example, CNT5
                                ' seen first gives 5, and a later CNT2 lowers it to 2.
                                If lowestCounterNumber > 1 Then lowestCounterNumber = 1
                                counterVisible = True
                            Case ErweiterungsTyp.XA20CNT2
                                counterFenster.Counter2.Visible = True
                                If lowestCounterNumber > 2 Then lowestCounterNumber = 2
                                counterVisible = True
                            Case ErweiterungsTyp.XA20CNT3
                                counterFenster.Counter3.Visible = True
                                If lowestCounterNumber > 3 Then lowestCounterNumber = 3
                                counterVisible = True
                            Case ErweiterungsTyp.XA20CNT4
                                counterFenster.Counter4.Visible = True
                                If lowestCounterNumber > 4 Then lowestCounterNumber = 4
                                counterVisible = True
                            Case ErweiterungsTyp.XA20CNT5
                                counterFenster.Counter5.Visible = True
                                If lowestCounterNumber > 5 Then lowestCounterNumber = 5
                                counterVisible = True
                            Case ErweiterungsTyp.XA20CNT6
                                counterFenster.Counter6.Visible = True
                                If lowestCounterNumber > 6 Then lowestCounterNumber = 6
                                counterVisible = True
                            Case ErweiterungsTyp.XA20CNT7
                                counterFenster.Counter7.Visible = True
                                If lowestCounterNumber > 7 Then lowestCounterNumber = 7
                                counterVisible = True
                            Case ErweiterungsTyp.GoldIIProfibus
                                GBXA20COMP.Visible = True
                            Case ErweiterungsTyp.GoldIIDeviceNet
                                ssiVisible = True
                                ' Fast-Mode; sollte Mux in FAST-Mode betrieben werden, Label-Eintrag "- F" anfügen

                            Case XA20DO1 'digital out Bit0
                                ' Only sets the bit. The title and fast mode are derived from it
                                ' after the loop.
                                XA20MUX_Fast_Bit0 = True
                                ' Multiplexer-Mode; sollte Mux in Multiplexer-Mode betrieben werden, Label-Eintrag is "-M1" oder "-M2" anfügen

                            Case XA20DO2 'digital out Bit1
                                XA20MUX_Fast_Bit1 = True
                        End Select

                    Case GoldIII

                        noboard = False
                        Select Case aktuelleErweiterung.Typ
                            Case ErweiterungsTyp.GoldIIAnybus
                                ' Both of these cases write the same property, so if Anybus and
                                ' Storage16 are both installed, whichever comes later in the list
                                ' sets the channel count.
                                Aout.NumberOfChannels = 8
                            Case ErweiterungsTyp.GoldIIStorage16
                                Aout.NumberOfChannels = 4
                            Case ErweiterungsTyp.GoldIICanType, ErweiterungsTyp.GoldIIProfibus
                                canVisible = True
                                rsVisible = True
                            Case ErweiterungsTyp.GoldIIDA4
                                ' compVisible is used only by the GoldIII block after the loop.
                                compVisible = True
                        End Select

                    Case GoldII

                        noboard = False
                        Select Case aktuelleErweiterung.Typ
                            Case ErweiterungsTyp.GoldIIDA8
                                Aout.NumberOfChannels = 8
                            Case ErweiterungsTyp.GoldIIDA4
                                Aout.NumberOfChannels = 4
                            Case ErweiterungsTyp.GoldIICanHS, ErweiterungsTyp.GoldIICanLS
                                canVisible = True
                                rsVisible = True
                            Case ErweiterungsTyp.GoldIICnt
                                counterVisible = True
                                ssiVisible = True
                                pwmVisible = True
                        End Select

                End Select

            End If

        Next

        ' lowestCounterNumber ends as the lowest installed XA20 counter number, or stays at 1000
        ' when none is installed. Only that counter shows its description. Example: CNT3 and CNT5
        ' installed give 3, so only Counter3 shows it. For 1 or 1000 no description is shown.
        Select Case lowestCounterNumber
            Case 2
                counterFenster.Counter2.DescriptionVisible = True
            Case 3
                counterFenster.Counter3.DescriptionVisible = True
            Case 4
                counterFenster.Counter4.DescriptionVisible = True
            Case 5
                counterFenster.Counter5.DescriptionVisible = True
            Case 6
                counterFenster.Counter6.DescriptionVisible = True
            Case 7
                counterFenster.Counter7.DescriptionVisible = True
        End Select

        'ANALOG OUTPUTS
        If Aout.Visible = False And GBXA20Aout12Bit.Visible = False Then
            ' The output calibration entry shows when either the main Aout control or the XA20
            ' 12-bit group is visible.
            AnalogOutputsToolStripMenuItem.Visible = False
        Else
            AnalogOutputsToolStripMenuItem.Visible = True
        End If

        'COUNTER&TIMER
        CounterToolStripMenuItem.Enabled = False
        ' Counters are disabled, with a tooltip, on every type except XA20.
        CounterToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        If alreviaController.AlreViaSystemTypeAktuell = XA20 Then
            'Counter&Timer
            CounterToolStripMenuItem.Enabled = True
            CounterToolStripMenuItem.ToolTipText = ""
            ToolStripStatusLabel2.Visible = True
            ToolStripStatusLabel.Visible = True
            ' Fast mode needs exactly the pattern Bit0 set and Bit1 clear. Only then are the PGA
            ' menu and the gain status labels shown.
            If (XA20MUX_Fast_Bit0 And Not XA20MUX_Fast_Bit1) Then
                AnalogInputsPGAGainToolStripMenuItem.Visible = True
                XA20FastMode = True
            Else
                AnalogInputsPGAGainToolStripMenuItem.Visible = False
                XA20FastMode = False
                ToolStripStatusLabel2.Visible = False
                ToolStripStatusLabel.Visible = False
            End If
            If Ain.Visible = False Then
                ' Without visible analog inputs, the input calibration, the PGA menu and the
                ' status labels are hidden, and fast mode is forced False whatever the mux bits
                ' say.
                AnalogInputsToolStripMenuItem.Visible = False
                AnalogInputsPGAGainToolStripMenuItem.Visible = False
                XA20FastMode = False
                ToolStripStatusLabel2.Visible = False
                ToolStripStatusLabel.Visible = False
            Else
                AnalogInputsToolStripMenuItem.Visible = True
            End If
            ' The title is computed again now that the mux bits are known.
            Call SetFensterText()
        End If

        If alreviaController.AlreViaSystemTypeAktuell = GoldIII Then
            'Stellt die Verfügbarkeit der Einstellungen für den Analog-Input dar (Gain etc.)
            SettingsToolStripMenuItem.Visible = compVisible
            AnalogInputsPGAGainToolStripMenuItem.Visible = compVisible
            ToolStripStatusLabel2.Visible = compVisible
            ToolStripStatusLabel.Visible = compVisible
        End If

        'Extensions
        DioToolStripMenuItem.Visible = dioVisible
        ' This also overrides the XA20 enable step above. On XA20 the counter entry shows only if
        ' at least one XA20 counter extension is installed.
        CounterToolStripMenuItem.Visible = counterVisible
        PWMToolStripMenuItem.Visible = pwmVisible
        SSIToolStripMenuItem.Visible = ssiVisible
        RSToolStripMenuItem.Visible = rsVisible
        CANToolStripMenuItem.Visible = canVisible


        ' compVisible is not part of this. The separator below shows only when noboard is True and
        ' some flag is set. The Extensions menu is hidden only on GoldII, and only when no flag is
        ' set.
        Dim anyExtention As Boolean = dioVisible OrElse counterVisible OrElse pwmVisible OrElse ssiVisible OrElse rsVisible OrElse canVisible

        'ManageToolStripMenuItem.Visible ist immer sichtbar, noboard setzt ihn auf unsichtbar
        ManageToolStripMenuItem.Visible = noboard

        'Line1 ist nur sichtbar, wenn auch extensions visible sind, und ManageToolStripMenuItem sichtbar ist
        ToolStripMenuItemLine1.Visible = If(Not noboard, False, anyExtention)

        'ExtensionsToolStripMenuItem ist immer sichtbar, es sei denn es handelt sich um Gold II System.
        ExtensionsToolStripMenuItem.Visible = If(alreviaController.AlreViaSystemTypeAktuell = GoldII, anyExtention, True)

    End Sub

    Private Sub SetExtensions()
        Call SetExtensionsMenu()
    End Sub

    ''' <summary>
    ''' Handles the boot dialog's ExitApplication event.
    ''' </summary>
    Private Sub ExitApplication(ByVal sender As Object, ByVal e As EventArgs)
        Application.Exit()
    End Sub

    Private Sub HauptForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, including closes triggered by Application.Exit, so the controller
        ' must already exist.
        alreviaController.AktuellesAlreViaSystemBooten(False)
    End Sub

#Region "ADC"

    Private Sub CreateAdcToolStripMenuItems()

        ' Cleared first so that a repeated call does not duplicate the 16, 14 and 12 bit entries.
        With ADCToolStripMenuItem.DropDownItems
            .Clear()
            .Add(NewAdcToolStripMenuItem(16))
            .Add(NewAdcToolStripMenuItem(14))
            .Add(NewAdcToolStripMenuItem(12))
        End With

    End Sub

    ''' <summary>
    ''' Each item carries its own resolution, so one shared click handler can read it back from the
    ''' sender.
    ''' </summary>
    Private Function NewAdcToolStripMenuItem(resolutionInBits As Integer) As AdcToolStripMenuItem
        Dim menuItem As New AdcToolStripMenuItem(resolutionInBits)
        AddHandler menuItem.Click, AddressOf AdcToolStripMenuItem_Click
        Return menuItem
    End Function

    Private Sub AdcToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        AdcSetzen(CType(sender, AdcToolStripMenuItem).ResolutionInBit)
    End Sub

    ''' <summary>
    ''' Updates the menu check marks and the Ain display and resolution first, then sends the
    ''' resolution to the controller.
    ''' </summary>
    Private Sub AdcSetzen(ByVal resolutionInBit As Integer)
        AdcToolStripMenuItemMarkieren(resolutionInBit)
        Ain.ResolutionInBitToDisplay = resolutionInBit
        Ain.ResolutionInBit = resolutionInBit
        alreviaController.SetAdcResolution(resolutionInBit)
    End Sub

    Private Sub AdcToolStripMenuItemMarkieren(ByVal resolutionInBit As Integer)

        For Each menuItem As AdcToolStripMenuItem In ADCToolStripMenuItem.DropDownItems
            ' Exactly the item that matches is checked. A resolution with no item, such as 18,
            ' leaves every item unchecked.
            menuItem.Checked = (menuItem.ResolutionInBit = resolutionInBit)
        Next

    End Sub

    Private Sub AdcInit(ByVal systemType As AlreViaSystemType)

        ' The default is 16 bits. GoldII, XA20 and GoldIII use 18 instead.
        Dim resolutionInBit As Integer = 16
        If (systemType = AlreViaSystemType.GoldII _
            Or systemType = AlreViaSystemType.XA20RevA _
            Or systemType = AlreViaSystemType.GoldIII) Then
            resolutionInBit = 18
        End If

        AdcSetzen(resolutionInBit)
    End Sub

    Private Sub SetAdcMenu(ByVal systemType As AlreViaSystemType)

        ' GoldRevA shows 16 and 12 bits, and GoldRevB shows 16 and 14 bits. Continue For skips the
        ' hide step for those entries. Every other type hides all three entries.
        For Each menuItem As AdcToolStripMenuItem In ADCToolStripMenuItem.DropDownItems
            If systemType = AlreViaSystemType.GoldRevA Then
                If (menuItem.ResolutionInBit = 12) Or (menuItem.ResolutionInBit = 16) Then
                    menuItem.Visible = True
                    Continue For
                End If
            End If
            If systemType = AlreViaSystemType.GoldRevB Then
                If (menuItem.ResolutionInBit = 14) Or (menuItem.ResolutionInBit = 16) Then
                    menuItem.Visible = True
                    Continue For
                End If
            End If
            menuItem.Visible = False
        Next

    End Sub

#End Region

#Region "PGA"
    Private Sub PgaToolStripMenuItemSetzen(ByVal pgaGain As Integer)

        ' Checks only the matching entry and writes its gain to the status label in the current
        ' culture. If no entry matches, the label keeps its old text.
        For Each menuItem As PgaToolStripMenuItem In AnalogInputsPGAGainToolStripMenuItem.DropDownItems
            If menuItem.PgaGain = pgaGain Then
                menuItem.Checked = True
                ToolStripStatusLabel.Text = pgaGain.ToString(System.Globalization.CultureInfo.CurrentCulture)
            Else
                menuItem.Checked = False
            End If
        Next

    End Sub

    Private Sub CreatePgaToolStripMenuItems()

        ' Gains 1 and 2 are always offered. 4 and 8 are added for every type except XA20 and
        ' GoldIII. The list is cleared first so rebuilds do not duplicate entries.
        With AnalogInputsPGAGainToolStripMenuItem.DropDownItems
            .Clear()
            .Add(NewPgaToolStripMenuItem(1))
            .Add(NewPgaToolStripMenuItem(2))
            If Not (alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA) _
                And Not (alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.GoldIII) Then
                .Add(NewPgaToolStripMenuItem(4))
                .Add(NewPgaToolStripMenuItem(8))
            End If
        End With

        Call PgaGainInit()
    End Sub

    Private Function NewPgaToolStripMenuItem(ByVal pgaGain As Integer) As PgaToolStripMenuItem
        Dim menuItem As New PgaToolStripMenuItem With {.PgaGain = pgaGain}
        AddHandler menuItem.Click, AddressOf PgaToolStripMenuItem_Click
        Return menuItem
    End Function

    Private Sub PgaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The gain is read back from the clicked item itself.
        PgaGainSetzen(CType(sender, PgaToolStripMenuItem).PgaGain)
    End Sub

    Private Sub PgaGainSetzen(ByVal pgaGain As Integer)
        ' A gain that AnalogIoChannel.CheckPgaGain rejects changes nothing. A valid gain updates
        ' the menu, then the controller, then the Ain control. This path is shared by menu clicks,
        ' the calibration dialog and initialisation.
        If AlreVia.Controls.AnalogIoChannel.CheckPgaGain(pgaGain) Then
            PgaToolStripMenuItemSetzen(pgaGain)
            alreviaController.SetPgaGain(pgaGain)
            Ain.PgaGain = pgaGain
        End If
    End Sub

    Private Sub PgaGainChangedInCalibration(ByVal sender As Object, ByVal e As PgaGainEventArgs)
        ' Keeps the main form in step when the calibration dialog changes the gain.
        PgaGainSetzen(e.PgaGain)
    End Sub

    Private Sub PgaGainInit()
        PgaGainSetzen(1)
    End Sub

#End Region

#Region "MenuStrip"

    Private Sub BootToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BootToolStripMenuItem.Click
        ' ShowDialog on a form that is already visible throws, and BootShowNachFehler can call
        ' this while the boot dialog is open. ShowDialog blocks until the dialog closes.
        If bootFenster.Visible Then Exit Sub
        bootFenster.ShowDialog()
    End Sub

    Private Sub ManageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ManageToolStripMenuItem.Click
        ' The dialog is given the current system type before it opens. If it raises
        ' ErweiterungenGeaendert, NeueKonfigurationAnwenden rebuilds the whole GUI.
        erweiterungenVerwaltenFenster.UpdateAlreViaSystemType(alreviaController.AlreViaSystemTypeAktuell)
        erweiterungenVerwaltenFenster.ShowDialog()
    End Sub

    Private Sub NeueKonfigurationAnwenden(ByVal sender As Object, ByVal e As EventArgs) Handles erweiterungenVerwaltenFenster.ErweiterungenGeaendert
        Call SetGui()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' Unlike the other dialogs, About is created on each click and disposed when it closes.
        Using aboutDialog As New About(Me, String.Empty)
            aboutDialog.ShowDialog()
        End Using
    End Sub

    Private Sub SystemInfoToolStripMenuItem1_Click(ByVal sender As Object,
                                                   ByVal e As EventArgs) Handles SystemInfoToolStripMenuItem1.Click
        ' The info dialog is refreshed from the controller each time before it is shown.
        infoFenster.AnzeigeAktualisieren(alreviaController)
        infoFenster.ShowDialog()
    End Sub

    Private Sub AlreViaControllerExceptionHandler(ByVal ex As Exception)
        ' Raises the form so that the error box appears over it. The boot dialog is then reopened
        ' in its Exit state.
        Dim senderControl As Control = Me
        senderControl.BringToFront()
        Call SetStatusMessage("Disconnected")
        MessageBox.Show(ex.Message,
                        "Error",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1)
        Call BootShowNachFehler()
    End Sub

#End Region

#Region "DIO EXT XA20"
    Private Sub ExtInputHandler(ByVal value As Integer)

        ' Each indicator takes one bit of the word. Bits 8 to 15 drive the differential channels
        ' and bits 16 to 27 the comparators. For example, value &H10300 sets DiffDio40, DiffDio41
        ' and CMP01. Bits 0 to 7 and bits above 27 are ignored here.
        DiffDio40.InputValue = ((value >> 8) And 1) = 1
        DiffDio41.InputValue = ((value >> 9) And 1) = 1
        DiffDigin42.InputValue = ((value >> 10) And 1) = 1
        DiffDigin43.InputValue = ((value >> 11) And 1) = 1
        DiffDigin44.InputValue = ((value >> 12) And 1) = 1
        DiffDigin45.InputValue = ((value >> 13) And 1) = 1
        DiffDigin46.InputValue = ((value >> 14) And 1) = 1
        DiffDigin47.InputValue = ((value >> 15) And 1) = 1

        CMP01.InputValue = ((value >> 16) And 1) = 1
        CMP02.InputValue = ((value >> 17) And 1) = 1
        CMP03.InputValue = ((value >> 18) And 1) = 1
        CMP04.InputValue = ((value >> 19) And 1) = 1
        CMP05.InputValue = ((value >> 20) And 1) = 1
        CMP06.InputValue = ((value >> 21) And 1) = 1
        CMP07.InputValue = ((value >> 22) And 1) = 1
        CMP08.InputValue = ((value >> 23) And 1) = 1
        CMP09.InputValue = ((value >> 24) And 1) = 1
        CMP10.InputValue = ((value >> 25) And 1) = 1
        CMP11.InputValue = ((value >> 26) And 1) = 1
        CMP12.InputValue = ((value >> 27) And 1) = 1


    End Sub
#End Region

#Region "Prozesse nicht OK"

    Private Sub ProzesseNichtOkHandler()
        ' Follows the same pattern as the exception handler, but with an informational message
        ' about invalid processes.
        Dim senderControl As Control = Me
        senderControl.BringToFront()
        Call SetStatusMessage("Disconnected")
        Dim builder As New System.Text.StringBuilder()
        builder.AppendLine("The processes on the AlreVia-System are not valid.")
        builder.AppendLine("")
        builder.AppendLine("Maybe you booted the AlreVia-System or load a process")
        builder.AppendLine("with an other application like ADbasic or TiCobasic.")
        MessageBox.Show(builder.ToString(),
                        "Process Control",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information,
                        MessageBoxDefaultButton.Button1)
        Call BootShowNachFehler()
    End Sub

    Private Sub BootShowNachFehler()
        ' The boot dialog is put into its Exit state before it is opened. Passing Nothing is fine
        ' because the menu handler ignores its arguments.
        bootFenster.SetAktuellenZustand(BootForm.Zustand.Exit)
        Call BootToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "StatusStrip"

    ''' <summary>
    ''' Friend, so other forms in the assembly can also write to the status bar.
    ''' </summary>
    Friend Sub SetStatusMessage(ByVal message As String)
        InfoToolStripStatusLabel.Text = message
    End Sub

#End Region

#Region "KALIBRIERUNG"

    Private Sub AnalogOutputsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AnalogOutputsToolStripMenuItem.Click
        ' Both calibration entries set up the dialog with a mode, the output channel count, the
        ' ADC count and the system type, then show it modally.
        kalibrierungFenster.Init(CalibrationMode.Dac, GetAoutChannelCount(), GetNumberOfADC(), alreviaController.AlreViaSystemTypeAktuell)
        kalibrierungFenster.ShowDialog()
    End Sub

    Private Sub AnalogInputsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AnalogInputsToolStripMenuItem.Click
        kalibrierungFenster.Init(CalibrationMode.Adc, GetAoutChannelCount(), GetNumberOfADC(), alreviaController.AlreViaSystemTypeAktuell)
        kalibrierungFenster.ShowDialog()
    End Sub

    Private Sub WriteCalibrationDataToFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WriteCalibrationDataToFileToolStripMenuItem.Click
        ' The calibration menu stays locked until the dialog raises CalibrationWriteToFileFinished
        ' or SetGui runs again. This entry does not open the dialog.
        Call LockCalibration()
        kalibrierungFenster.Init(CalibrationMode.WriteToFile, GetAoutChannelCount(), GetNumberOfADC(), alreviaController.AlreViaSystemTypeAktuell)
    End Sub

    Private Sub RestoreCalibrationDataFromFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RestoreCalibrationDataFromFileToolStripMenuItem.Click
        ' Like the write entry, this only sets up the dialog and does not show it.
        kalibrierungFenster.Init(CalibrationMode.RestoreFromFile, GetAoutChannelCount(), GetNumberOfADC(), alreviaController.AlreViaSystemTypeAktuell)
    End Sub

    Private Function GetAoutChannelCount() As Integer

        ' On XA20 the result is 4 when the 12-bit group is visible and 2 otherwise. Other types
        ' return the Aout count that SetExtensionsMenu left, which is 2, 4 or 8.
        Dim channels As Integer = Aout.NumberOfChannels

        If alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then
            channels = 4
            If GBXA20Aout12Bit.Visible = False Then channels = 2
        End If
        Return channels

    End Function

    Private Function GetNumberOfADC() As Integer
        Dim channels As Integer
        ' XA20 gives 8 and every other type gives 2.
        Select Case alreviaController.AlreViaSystemTypeAktuell
            Case AlreViaSystemType.XA20RevA
                channels = 8
            Case Else
                channels = 2
        End Select

        Return channels
    End Function

#End Region

    Private Sub LockCalibration()
        CalibrationToolStripMenuItem.Enabled = False
    End Sub

    Private Sub UnlockCalibration()
        CalibrationToolStripMenuItem.Enabled = True
    End Sub

    Private Sub CalibrationWriteToFileFinishedHandler() Handles kalibrierungFenster.CalibrationWriteToFileFinished
        Call UnlockCalibration()
    End Sub

#Region "AOUT 3 and 4 for XA20"
    Private Sub Aout3_ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Aout3.ValueHasChanged
        ' Sends the raw digits of the control to controller channel 3. The next handler does the
        ' same for channel 4.
        alreviaController.SetAnalogOutput(3, Aout3.ValueInDigits)
    End Sub
    Private Sub Aout4_ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Aout4.ValueHasChanged
        alreviaController.SetAnalogOutput(4, Aout4.ValueInDigits)
    End Sub
#End Region

#Region "DIO XA20 RevA"

    Private Sub XA20_ExtDataDirectionHasChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles Dio8_Nibble1_XA20.DataDirectionHasChanged,
                Dio8_Nibble0_XA20.DataDirectionHasChanged,
                DiffDio40.DataDirectionHasChanged,
                DiffDio41.DataDirectionHasChanged

        ' All four directions are read again on any change, so the controller always gets the full
        ' configuration.
        Dim dio8_0_Direction As Byte = 0
        Dim dio8_1_Direction As Byte = 0
        Dim dioDiff40_Direction As Byte = 0
        Dim dioDiff41_Direction As Byte = 0

        If DiffDio40.DataDirection = IOButton.DioDataDirection.Output Then dioDiff40_Direction = 1
        If DiffDio41.DataDirection = IOButton.DioDataDirection.Output Then dioDiff41_Direction = 1
        If Dio8_Nibble0_XA20.DataDirection = IOButton.DioDataDirection.Output Then dio8_0_Direction = 1
        If Dio8_Nibble1_XA20.DataDirection = IOButton.DioDataDirection.Output Then dio8_1_Direction = 1


        ' Bit 0 is nibble 0, bit 1 is nibble 1, bit 2 is DiffDio40 and bit 3 is DiffDio41, and a 1
        ' means output. For example, nibble 0 and DiffDio41 as outputs give 1 Or 8, which is 9.
        Dim ioconfig As Byte = (dioDiff41_Direction << 3) Or (dioDiff40_Direction << 2) Or (dio8_1_Direction << 1) Or dio8_0_Direction
        alreviaController.SetExtDioIOConfiguration(ioconfig)

    End Sub

    Private Sub CalInfoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalInfoToolStripMenuItem.Click
        Dim caldate_TT As Integer
        Dim caldate_MM As Integer
        Dim caldate_YY As Integer
        Dim caldate_User As Integer
        ' The date parts and the source code come back through ByRef arguments. A source of 1
        ' means user and 2 means factory.
        alreviaController.GetCalDate(caldate_TT, caldate_MM, caldate_YY, caldate_User)
        If caldate_User = 0 Then
            MessageBox.Show("No calibration information found")
        End If
        ' The month and day are padded to two digits and the year is printed as is. For example,
        ' month 3 gives "03".
        Dim info As String = caldate_YY.ToString() & "/" & caldate_MM.ToString("00") & "/" & caldate_TT.ToString("00")
        If caldate_User = 1 Then
            MessageBox.Show("Last calibration was done by user (Y/M/D): " & info)
        End If
        If caldate_User = 2 Then
            MessageBox.Show("Last calibration was done by factory (Y/M/D): " & info)
        End If
    End Sub

    Private Sub CounterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CounterToolStripMenuItem.Click
        ' Which counters this dialog shows is set in SetExtensionsMenu.
        counterFenster.ShowDialog()
    End Sub

    Private Sub XA20Ext_ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Dio8_Nibble0_XA20.ValueHasChanged,
        Dio8_Nibble1_XA20.ValueHasChanged,
        DiffDio40.ValueHasChanged,
        DiffDio41.ValueHasChanged

        Dim dioDiff40_Value As Integer = 0
        Dim dioDiff41_Value As Integer = 0
        If DiffDio40.OutputValue = True Then dioDiff40_Value = 1
        If DiffDio41.OutputValue = True Then dioDiff41_Value = 1

        ' The packing is nibble 0 in bits 0 to 3, nibble 1 in bits 4 to 7, DiffDio40 in bit 8 and
        ' DiffDio41 in bit 9, which matches the bits ExtInputHandler reads for them. For example,
        ' nibble 0 at 5, nibble 1 at 2 and DiffDio40 on give 5 Or 32 Or 256, which is 293.
        Dim dioExtValue As Integer = (dioDiff41_Value << 9) Or (dioDiff40_Value << 8) Or (Dio8_Nibble1_XA20.OutputValue << 4) Or Dio8_Nibble0_XA20.OutputValue
        alreviaController.SetDioExtOutput(dioExtValue)

    End Sub
#End Region

End Class
End Namespace
