Namespace ADtest
Public Class HauptForm

#Region "Init"

    Private Sub Haupt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Check if AlreVia can be used at all
        CheckIfAlreviaRestrictedModeIsEnabled()


        'Erzeugen von Instanzen und Nachverdrahten der Events
        InstanzenErzeugen()

        'GUI erzeugen
        CreateAdcToolStripMenuItems()

        'GUI erzeugen und einstellen
        SetGui()

        'Zentral im Bildschirm anzeigen
        CenterToScreen()

    End Sub


    Private WithEvents bootFenster As BootForm
    Private alreviaController As AlreViaController
    Private WithEvents erweiterungenVerwaltenFenster As ErweiterungenVerwaltenForm
    Private WithEvents infoFenster As InfoForm
    Private WithEvents kalibrierungFenster As CalibrationForm

    Private Sub InstanzenErzeugen()

        alreviaController = New AlreViaController()


        erweiterungenVerwaltenFenster = New ErweiterungenVerwaltenForm(alreviaController.Erweiterungen)
        infoFenster = New InfoForm(alreviaController.Erweiterungen)
        kalibrierungFenster = New CalibrationForm()

        'BootFenster speziell
        bootFenster = New BootForm
        AddHandler bootFenster.ExitApplication, AddressOf ExitApplication
        AddHandler bootFenster.StartAlreVia, AddressOf alreviaController.Start

        'Events
        AddHandler alreviaController.StartAbgebrochen, AddressOf bootFenster.StartAbgebrochen
        AddHandler alreviaController.StartErfolgreich, AddressOf bootFenster.StartErfolgreich
        AddHandler alreviaController.StartFehler, AddressOf bootFenster.StartFehler
        AddHandler alreviaController.StartSystemBereitsGebootet, AddressOf bootFenster.StartSystemBereitsGebootet
        AddHandler alreviaController.StartTiCoRunning, AddressOf bootFenster.StartTiCoRunning
        AddHandler Dio32.IOConfigurationHasChanged, AddressOf alreviaController.SetDioIOConfiguration
        AddHandler Dio32.ValueHasChanged, AddressOf alreviaController.SetDioOutput
        AddHandler DioLight16.ValueHasChanged, AddressOf alreviaController.SetDioOutput
        AddHandler Aout.ValueHasChanged, AddressOf alreviaController.SetAnalogOutput
        ' This handler is added after the boot window's StartErfolgreich handler, so the boot
        ' window is told first and the GUI is then rebuilt for the booted system type.
        AddHandler alreviaController.StartErfolgreich, AddressOf InitNachStart
        ' Dio32 and DioLight16 receive the same input value, and only the one made visible shows
        ' it.
        AddHandler alreviaController.DioInputValuesUpdated, AddressOf Dio32.SetInputValue
        AddHandler alreviaController.DioInputValuesUpdated, AddressOf DioLight16.SetInputValue
        'DioExt 8 Bits 
        AddHandler alreviaController.DioExtInputValuesUpdated, AddressOf Dio8_Nibble0_XA20.SetInputValue
        AddHandler alreviaController.DioExtInputValuesUpdated, AddressOf Dio8_Nibble1_XA20.SetInputValue

        AddHandler alreviaController.AinValuesUpdated, AddressOf Ain.SetValuesInDigits


        AddHandler alreviaController.ProzesseNichtOk, AddressOf ProzesseNichtOkHandler


        'Kalibrierungs-Events
        AddHandler kalibrierungFenster.CalibrationJobToDo, AddressOf alreviaController.CalibrationJobEventHandler
        AddHandler kalibrierungFenster.PgaGainChanged, AddressOf PgaGainChangedInCalibration
        AddHandler alreviaController.AlreViaControllerException, AddressOf kalibrierungFenster.AlreViaControllerExceptionHandler

        'AlreViaController
        AddHandler alreviaController.AlreViaControllerException, AddressOf AlreViaControllerExceptionHandler


    End Sub

    Private Shared Sub CheckIfAlreviaRestrictedModeIsEnabled()
        If (AlreViaController.AlreviaRestrictedModeEnabled) Then
            MessageBox.Show("This program has no access to AlreVia-systems, because the AlreVia RESTRICTED MODE is enabled." & ControlChars.NewLine & "For full access to the AlreVia developer software please contact the responsible person/company for this AlreVia installation or your system administrator.", "ADtest - Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, 0)
            ' Application.Exit does not stop the caller, so Haupt_Load still goes on to create the
            ' instances and build the GUI.
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' The warning is shown before the first modal boot dialog, and the boot dialog opens straight
    ''' after.
    ''' </summary>
    Private Sub HauptForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim message As New System.Text.StringBuilder()
        message.AppendLine("With ADtest you are able to manipulate the outputs")
        message.AppendLine("of the selected AlreVia-System.")
        message.AppendLine("")
        message.AppendLine("Consider the consequences on the process connected")
        message.AppendLine("to your AlreVia-System like sensors, actuators, etc.")

        MessageBox.Show(message.ToString, "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        BootToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub InitNachStart()
        'Statuszeile
        SetStatusMessage("Connected")

        SetGui()
    End Sub

    Private Sub SetGui()

        ' The PGA items are rebuilt on every call, since XA-20 offers a different set of gains.
        ' This call and the PgaGainInit below both put the gain back to 1.
        CreatePgaToolStripMenuItems()

        SetFensterText()

        ' The six flags are in the order Ain, Aout, Dio32, DioLight16, Calibration, XA20. GoldRevA
        ' and Light16RevA are not listed here and take Case Else, so all panels are hidden for
        ' them.
        Select Case alreviaController.AlreViaSystemTypeAktuell
            Case AlreViaSystemType.GoldII
                'Ain, Aout, Dio32, DioLight16, Calibration, XA20 
                SetGuiElements(True, True, True, False, True, False)
            Case AlreViaSystemType.GoldRevB
                'Ain, Aout, Dio32, DioLight16, Calibration, XA20
                SetGuiElements(True, True, True, False, False, False)
            Case AlreViaSystemType.Light16RevB
                SetGuiElements(True, True, False, True, False, False)
            Case AlreViaSystemType.XA20RevA
                'Ain, Aout, Dio32, DioLight16, Calibration, XA20
                SetGuiElements(True, True, False, False, True, True)
            Case Else 'Gold und ältere Versionen
                SetGuiElements(False, False, False, False, False, False)

        End Select

    End Sub

    Private Sub SetFensterText()

        Dim fusstext As String = ""

        Select Case alreviaController.AlreViaSystemTypeAktuell
            Case AlreViaSystemType.GoldII
                fusstext = " - Gold II"
            Case AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB
                fusstext = " - Gold"
            Case AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB
                fusstext = " - Light16"
            Case AlreViaSystemType.XA20RevA
                fusstext = " - X-A20"
            Case Else
                fusstext = ""
        End Select

        Text = "ADtest" & fusstext
    End Sub

    Private Sub SetGuiElements(ByVal showAin As Boolean, ByVal showAout As Boolean, ByVal showDio32 As Boolean, ByVal showDioLight16 As Boolean, ByVal showCalibration As Boolean, ByVal showAdditionalXA20 As Boolean)

        'Display is updated again after resuming
        TableLayoutPanel1.SuspendLayout()

        Ain.Visible = showAin
        Ain.NumberOfChannels = alreviaController.GetAinNumberOfChannels
        ' Only XA-20 uses multiplexed input channels.
        If alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then
            Ain.ChannelMultiplex = True
        Else
            Ain.ChannelMultiplex = False
        End If

        Aout.Visible = showAout
        ' Two channels are the default. SetExtensions, called later in this method, raises the
        ' count to 4 or 8 for installed DA extensions.
        Aout.NumberOfChannels = 2
        ' The loop runs up to MaximumNumberOfChannels, not the two channels shown. Every possible
        ' output is reset in the control and on the hardware, including channels an extension will
        ' show later.
        For channel As Integer = 1 To Aout.MaximumNumberOfChannels
            ' 32768 is the middle of the 16-bit range 0..65535. Every call of SetGui resets the
            ' outputs this way, including after a boot or a change of extensions.
            Aout(channel) = 32768 '0x8000 Mittelstellung erzwingen
            alreviaController.SetAnalogOutput(channel, 32768)
        Next
        If alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then
            Aout3.ValueInDigits = 32768
            Aout4.ValueInDigits = 32768
        End If

        Dio32.Visible = showDio32

        DioLight16.Visible = showDioLight16

        FLPXA20.Visible = showAdditionalXA20
        ' The Settings entries are hidden first and then shown only for the system types listed
        ' below.
        AnalogInputsPGAGainToolStripMenuItem.Visible = False
        SettingsToolStripMenuItem.Visible = False

        ADCToolStripMenuItem.Visible = False


        Select Case alreviaController.AlreViaSystemTypeAktuell
            Case AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB
                SettingsToolStripMenuItem.Visible = True
                AnalogInputsPGAGainToolStripMenuItem.Visible = True
                ADCToolStripMenuItem.Visible = True
            Case AlreViaSystemType.GoldII, AlreViaSystemType.XA20RevA
                SettingsToolStripMenuItem.Visible = True
                AnalogInputsPGAGainToolStripMenuItem.Visible = True
        End Select

        SetAdcMenu(alreviaController.AlreViaSystemTypeAktuell)
        AdcInit(alreviaController.AlreViaSystemTypeAktuell)
        ' The gain returns to 1 after every boot and every change of extensions. It must follow
        ' CreatePgaToolStripMenuItems so that a menu item exists to be checked.
        PgaGainInit()

        'Extensions
        SetExtensions()

        CalibrationToolStripMenuItem.Visible = showCalibration

        ' The calibration menu is enabled again on every rebuild, even while a write to file that
        ' locked it is still running.
        UnlockCalibration()

        TableLayoutPanel1.ResumeLayout()

    End Sub

    Private Sub SetExtensionsMenu()

        'Spezialfall Gold II: Kein Extensions-Menü anzeigen
        Dim manageMenuShow As Boolean = True
        Dim dioShow As Boolean = False
        Dim counterShow As Boolean = False
        Dim pwmShow As Boolean = False
        Dim ssiShow As Boolean = False
        Dim rsShow As Boolean = False
        Dim canShow As Boolean = False
        Dim comparatorShow As Boolean = False

        'Spezialfall XA-20
        If alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then
            ' On XA-20 these panels start hidden and are shown again in the loop below, only for
            ' the matching installed extension.
            Ain.Visible = False 'XA nur 8 Adc's
            Aout.Visible = False 'XA nur 4 Dac's
            GBXA20Aout12Bit.Visible = False
            GBXA20Dio8.Visible = False
            Dio32.Visible = False
        End If

        For Each erweiterung As Erweiterung In alreviaController.Erweiterungen

            'GUI anpassen je installierter Erweiterung
            If erweiterung.Installiert Then

                Select Case alreviaController.AlreViaSystemTypeAktuell
                    Case AlreViaSystemType.GoldII
                        ' On Gold II, Manage is hidden as soon as any extension is installed. With
                        ' none installed, the whole Extensions menu is hidden further below,
                        ' because no entry is shown.
                        manageMenuShow = False
                        Select Case erweiterung.Typ
                            Case ErweiterungsTyp.GoldIIDA8
                                Aout.NumberOfChannels = 8
                            Case ErweiterungsTyp.GoldIIDA4
                                Aout.NumberOfChannels = 4
                            Case ErweiterungsTyp.GoldIICanHS, ErweiterungsTyp.GoldIICanLS
                                canShow = True
                                rsShow = True
                            Case ErweiterungsTyp.GoldIICnt
                                counterShow = True
                                ssiShow = True
                                pwmShow = True
                        End Select
                    Case AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB
                        'Im Gold-Fall gab es nur die alten Namen für 4 Kanäle
                        Select Case erweiterung.Typ
                            Case ErweiterungsTyp.GoldIIDA4, ErweiterungsTyp.GoldIIDA8
                                ssiShow = True
                                canShow = True
                                rsShow = True
                            Case ErweiterungsTyp.GoldIICnt
                                counterShow = True
                            Case ErweiterungsTyp.GoldIICan
                                Aout.NumberOfChannels = 8
                        End Select
                    Case AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB
                        'Hier einige unklar
                        Select Case erweiterung.Typ
                            Case ErweiterungsTyp.GoldIICanType
                                counterShow = True
                            Case ErweiterungsTyp.GoldIIDeviceNet
                                dioShow = True
                            Case ErweiterungsTyp.GoldIIAnybus
                                manageMenuShow = False
                                dioShow = True
                                counterShow = True
                                ssiShow = True
                            Case ErweiterungsTyp.GoldIIProfibus
                                manageMenuShow = False
                                dioShow = True
                                counterShow = True
                                ssiShow = True
                                canShow = True
                        End Select
                    Case AlreViaSystemType.XA20RevA
                        manageMenuShow = False
                        Select Case erweiterung.Typ
                            Case ErweiterungsTyp.GoldIICnt
                                Ain.Visible = True
                            Case ErweiterungsTyp.GoldIIDA8
                                Aout.Visible = True
                            Case ErweiterungsTyp.GoldIIDA4
                                GBXA20Aout12Bit.Visible = True
                            Case ErweiterungsTyp.GoldIIStorage16
                                GBXA20Dio8.Visible = True
                            Case ErweiterungsTyp.GoldIIAnybus
                                Dio32.Visible = True
                            Case ErweiterungsTyp.XA20CANRS
                                canShow = True
                                rsShow = True
                            Case ErweiterungsTyp.XA20CNT1, ErweiterungsTyp.XA20CNT2, ErweiterungsTyp.XA20CNT3, ErweiterungsTyp.XA20CNT4, ErweiterungsTyp.XA20CNT5, ErweiterungsTyp.XA20CNT6, ErweiterungsTyp.XA20CNT7
                                counterShow = True
                            Case ErweiterungsTyp.GoldIIProfibus
                                comparatorShow = True
                            Case ErweiterungsTyp.GoldIIDeviceNet
                                ssiShow = True
                        End Select
                End Select

            End If
        Next
        ' All of these items except Comparator are disabled in the designer. Here they are only
        ' shown or hidden.
        DioToolStripMenuItem.Visible = dioShow
        CounterToolStripMenuItem.Visible = counterShow
        PWMToolStripMenuItem.Visible = pwmShow
        SSIToolStripMenuItem.Visible = ssiShow
        RSToolStripMenuItem.Visible = rsShow
        CANToolStripMenuItem.Visible = canShow
        ComparatorToolStripMenuItem.Visible = comparatorShow

        'Trennzeile
        Dim atLeastOneEntryIsShown As Boolean = If(dioShow _
                                                            OrElse counterShow _
                            OrElse pwmShow _
                            OrElse ssiShow _
                                                            OrElse rsShow _
                                                            OrElse canShow, True, canShow)
        ManageToolStripMenuItem.Visible = manageMenuShow
        ' Inside the loop, comparatorShow is not part of atLeastOneEntryIsShown. A comparator
        ' entry on its own therefore shows neither the separator nor, on Gold II, the Extensions
        ' menu.
        ToolStripMenuItemLine1.Visible = If(manageMenuShow = False, False, atLeastOneEntryIsShown)

        'Menü "Extensions" anzeigen
        ExtensionsToolStripMenuItem.Visible = If(alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.GoldII,
              atLeastOneEntryIsShown,
              True)

    End Sub

    Private Sub SetExtensions()

        'Menüpunkt erzeugen
        SetExtensionsMenu()

    End Sub

    Private Sub ExitApplication(ByVal sender As Object, ByVal e As EventArgs)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' This runs before Dispose, which disposes alreviaController.
    ''' </summary>
    Private Sub HauptForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'AlreVia-System stoppen beim Beenden

        alreviaController.AktuellesAlreViaSystemBooten(False)
    End Sub
#End Region

#Region "ADC"

    ''' <summary>
    ''' These items are built once at load. SetAdcMenu later only changes their visibility.
    ''' </summary>
    Private Sub CreateAdcToolStripMenuItems()

        With ADCToolStripMenuItem.DropDownItems
            .Clear()
            .Add(NewAdcToolStripMenuItem(16))
            .Add(NewAdcToolStripMenuItem(14))
            .Add(NewAdcToolStripMenuItem(12))
        End With

    End Sub

    Private Function NewAdcToolStripMenuItem(ByVal resolutionInBits As Integer) As AdcToolStripMenuItem

        Dim menuItem = New AdcToolStripMenuItem(resolutionInBits)

        'Event anfügen
        AddHandler menuItem.Click, AddressOf AdcToolStripMenuItem_Click

        Return menuItem
    End Function

    Private Sub AdcToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only AdcToolStripMenuItem instances are wired to this handler, so the cast always
        ' succeeds.
        AdcSetzen(DirectCast(sender, AdcToolStripMenuItem).ResolutionInBit)
    End Sub

    Private Sub AdcSetzen(ByVal resolutionInBit As Integer)

        AdcToolStripMenuItemMarkieren(resolutionInBit)

        ' The display resolution is set before the hardware resolution, so the values shown match
        ' as soon as the controller applies it.
        Ain.ResolutionInBitToDisplay = resolutionInBit
        Ain.ResolutionInBit = resolutionInBit
        alreviaController.SetAdcResolution(resolutionInBit)

    End Sub

    Private Sub AdcToolStripMenuItemMarkieren(ByVal resolutionInBit As Integer)
        ' The loop variable is typed, so any item in this dropdown that is not an
        ' AdcToolStripMenuItem would throw InvalidCastException.
        For Each menuItem As AdcToolStripMenuItem In ADCToolStripMenuItem.DropDownItems
            menuItem.Checked = (menuItem.ResolutionInBit = resolutionInBit)
        Next
    End Sub

    Private Sub AdcInit(ByVal alreviaSystemType As AlreViaSystemType)

        Dim rev16BitAdc = 16
        If (alreviaSystemType = AlreViaSystemType.GoldII) Or
            (alreviaSystemType = AlreViaSystemType.XA20RevA) Then
            rev16BitAdc = 18
        End If

        ' On Gold II and XA-20 this is 18. No 18-bit menu item exists, so no item is checked
        ' there; the ADC menu is hidden for those types anyway.
        AdcSetzen(rev16BitAdc)

    End Sub

    Private Sub SetAdcMenu(ByVal alreviaSystemType As AlreViaSystemType)

        ' GoldRevA shows 12 and 16 bit, and GoldRevB shows 14 and 16 bit. Every other type hides
        ' all the items.
        For Each item As AdcToolStripMenuItem In ADCToolStripMenuItem.DropDownItems
            If alreviaSystemType = AlreViaSystemType.GoldRevA Then
                If (item.ResolutionInBit = 12) OrElse (item.ResolutionInBit = 16) Then
                    item.Visible = True
                    Continue For
                End If
            End If

            If alreviaSystemType = AlreViaSystemType.GoldRevB Then
                If (item.ResolutionInBit = 14) OrElse (item.ResolutionInBit = 16) Then
                    item.Visible = True
                    Continue For
                End If
            End If

            item.Visible = False
        Next
    End Sub

#End Region

#Region "Aio"
    'ADCs und DACs

#Region "PGA"
    ' Funktion: Toolstrip-Menüs "Analog Inputs PGA gain" erzeugen, Event anfügen, PGA aktualisieren
    Private Sub PgaToolStripMenuItemSetzen(ByVal pgaGain As Integer)

        ' Only PgaToolStripMenuItem entries may be in this dropdown. A gain with no matching item
        ' checks nothing and leaves the status label unchanged.
        For Each menuItem As PgaToolStripMenuItem In AnalogInputsPGAGainToolStripMenuItem.DropDownItems
            If menuItem.PgaGain = pgaGain Then
                menuItem.Checked = True
                ToolStripStatusLabel.Text = pgaGain.ToString(System.Globalization.CultureInfo.CurrentCulture())
            Else
                menuItem.Checked = False
            End If
        Next

    End Sub

    Private Sub CreatePgaToolStripMenuItems()

        With AnalogInputsPGAGainToolStripMenuItem.DropDownItems
            .Clear()
            .Add(NewPgaToolStripMenuItem(1))
            .Add(NewPgaToolStripMenuItem(2))
            If alreviaController.AlreViaSystemTypeAktuell <> AlreViaSystemType.XA20RevA Then 'XA-20: Nur PGA 1 und 2 einstellbar
                .Add(NewPgaToolStripMenuItem(4))
                .Add(NewPgaToolStripMenuItem(8))
            End If
        End With

        PgaGainInit()

    End Sub

    Private Function NewPgaToolStripMenuItem(ByVal pgaGain As Integer) As PgaToolStripMenuItem


        Dim menuItem = New PgaToolStripMenuItem() With {.PgaGain = pgaGain}

        'Event anfügen
        AddHandler menuItem.Click, AddressOf PgaToolStripMenuItem_Click

        Return menuItem

    End Function

    Private Sub PgaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only PgaToolStripMenuItem instances are wired to this handler.
        PgaGainSetzen(DirectCast(sender, PgaToolStripMenuItem).PgaGain)
    End Sub

    Private Sub PgaGainSetzen(ByVal pgaGain As Integer)
        ' A gain that fails CheckPgaGain is ignored, and the menu, controller and Ain all keep
        ' their previous value.
        If AlreVia.Controls.Aio.CheckPgaGain(pgaGain) Then

            PgaToolStripMenuItemSetzen(pgaGain)

            alreviaController.SetPgaGain(pgaGain)

            Ain.PgaGain = pgaGain
        End If
    End Sub

    ''' <summary>
    ''' A gain change made in the calibration window is routed through here, which keeps the menu,
    ''' the status label, the controller and Ain in step.
    ''' </summary>
    Private Sub PgaGainChangedInCalibration(ByVal sender As Object, ByVal e As PgaGainEventArgs)
        PgaGainSetzen(e.PgaGain)
    End Sub

    Private Sub PgaGainInit()
        PgaGainSetzen(1)
    End Sub

#End Region

#End Region

#Region "Menü"
#Region "Boot"

    Private Sub BootToolStripMenuItem_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles BootToolStripMenuItem.Click

        'Boot-Fenster öffnen
        If bootFenster.Visible = False Then
            bootFenster.ShowDialog()
        End If


    End Sub
#End Region

#Region "Extensions"

    Private Sub ManageToolStripMenuItem_Click(ByVal sender As System.Object,
                                              ByVal e As System.EventArgs) _
                                              Handles ManageToolStripMenuItem.Click

        'Erweiterungs-Fenster öffnen
        erweiterungenVerwaltenFenster.UpdateAlreViaSystemType(alreviaController.AlreViaSystemTypeAktuell)
        ' The window must know the current system type before it is shown.
        erweiterungenVerwaltenFenster.ShowDialog()

    End Sub

    ''' <summary>
    ''' Rebuilding the GUI also resets the analog outputs to mid-scale and the gain to 1.
    ''' </summary>
    Private Sub NeueKonfigurationAnwenden(ByVal sender As Object,
                                          ByVal e As System.EventArgs) _
                                          Handles erweiterungenVerwaltenFenster.ErweiterungenGeaendert

        'Gui auf neue Konfiguration einstellen
        SetGui()
    End Sub


#End Region

#Region "Help"

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        Dim aboutForm As New About(Me, " BETA")
        aboutForm.ShowDialog()

    End Sub

#End Region

#End Region

#Region "AlreViaSystem Info"

    Private Sub SystemInfoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemInfoToolStripMenuItem1.Click

        ' The display is refreshed from the controller before each showing.
        infoFenster.AnzeigeAktualisieren(alreviaController)
        infoFenster.ShowDialog()

    End Sub

#End Region

#Region "Error Handling"

    Private Sub AlreViaControllerExceptionHandler(ex As Exception)
        BringToFront() 'Weil sonst die Nachricht hinter anderen .Net-Fenstern verschwindet
        SetStatusMessage("Disconnected")
        MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        BootShowNachFehler()
    End Sub


    Private Sub ProzesseNichtOkHandler()
        BringToFront() 'Weil sonst die Nachricht hinter anderen .Net-Fenstern verschwindet
        SetStatusMessage("Disconnected")
        Dim message As New System.Text.StringBuilder()
        message.AppendLine("The processes on the AlreVia-System are not valid.")
        message.AppendLine("")
        message.AppendLine("Maybe you booted the AlreVia-System or load a process")
        message.AppendLine("with an other application like ADbasic or TiCobasic.")
        MessageBox.Show(message.ToString, "Process Control", MessageBoxButtons.OK, MessageBoxIcon.Information)
        BootShowNachFehler()
    End Sub

    Private Sub BootShowNachFehler()
        'BootFenster anzeigen
        bootFenster.SetAktuellenZustand(BootForm.Zustand.Exit)
        ' The handler does not use its arguments, so Nothing is passed for both.
        BootToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "Statuszeile"

    Friend Sub SetStatusMessage(ByVal message As String)
        InfoToolStripStatusLabel.Text = message
    End Sub
#End Region

#Region "Calibration"

    Private Sub AnalogOutputsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalogOutputsToolStripMenuItem.Click


        kalibrierungFenster.Init(CalibrationMode.Dac,
                                 GetAoutChannelCount(),
                                 GetNumberOfADC(),
                                 alreviaController.AlreViaSystemTypeAktuell)
        kalibrierungFenster.ShowDialog()

    End Sub

    Private Sub AnalogInputsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalogInputsToolStripMenuItem.Click


        kalibrierungFenster.Init(CalibrationMode.Adc,
                                 GetAoutChannelCount(),
                                 GetNumberOfADC(),
                                 alreviaController.AlreViaSystemTypeAktuell)


        kalibrierungFenster.ShowDialog()

    End Sub

    Private Sub WriteCalibrationDataToFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteCalibrationDataToFileToolStripMenuItem.Click

        ' The calibration menu stays locked until CalibrationWriteToFileFinished arrives. Init
        ' alone starts the job, with no dialog shown.
        LockCalibration()

        kalibrierungFenster.Init(CalibrationMode.WriteToFile,
                                 GetAoutChannelCount(),
                                 GetNumberOfADC(),
                                 alreviaController.AlreViaSystemTypeAktuell)

    End Sub

    Private Sub CalibrationWriteToFileFinishedHandler() Handles kalibrierungFenster.CalibrationWriteToFileFinished
        UnlockCalibration()
    End Sub

    Private Sub RestoreCalibrationDataFromFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreCalibrationDataFromFileToolStripMenuItem.Click

        kalibrierungFenster.Init(CalibrationMode.RestoreFromFile,
                                 GetAoutChannelCount(),
                                 GetNumberOfADC(),
                                 alreviaController.AlreViaSystemTypeAktuell)
    End Sub

    ''' <summary>
    ''' On XA-20 the count is always 4: two channels on Aout plus the separate controls Aout3 and
    ''' Aout4.
    ''' </summary>
    Private Function GetAoutChannelCount() As Integer
        Dim result As Integer
        result = Aout.NumberOfChannels
        If alreviaController.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then

            result = 4

        End If
        Return result
    End Function

    ''' <summary>
    ''' XA-20 gives 8 and every other type gives 2.
    ''' </summary>
    Private Function GetNumberOfADC() As Integer
        Dim result As Integer
        Dim i As AlreViaSystemType
        i = alreviaController.AlreViaSystemTypeAktuell

        If i = AlreViaSystemType.XA20RevA Then
            result = 8
        Else
            result = 2
        End If
        Return result
    End Function

    Private Sub LockCalibration()
        CalibrationToolStripMenuItem.Enabled = False
    End Sub

    Private Sub UnlockCalibration()
        CalibrationToolStripMenuItem.Enabled = True
    End Sub

#End Region

#Region "AoutChannels 3 und 4"

    ''' <summary>
    ''' Channels 3 and 4 are separate controls and are passed to the controller with fixed channel
    ''' numbers.
    ''' </summary>
    Private Sub Aout3_ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Aout3.ValueHasChanged

        alreviaController.SetAnalogOutput(3, Aout3.ValueInDigits)

    End Sub

    Private Sub Aout4_ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Aout4.ValueHasChanged

        alreviaController.SetAnalogOutput(4, Aout4.ValueInDigits)

    End Sub

#End Region

#Region "DioExt 8 Bit 2 Nibble von DioExt"

    ''' <summary>
    ''' Both nibbles share this handler, and the configuration is rebuilt from the current direction
    ''' of both, not only from the sender.
    ''' </summary>
    Private Sub Dio8_Nibble01_XA20_DataDirectionHasChanged(sender As Object, e As EventArgs) Handles Dio8_Nibble1_XA20.DataDirectionHasChanged, Dio8_Nibble0_XA20.DataDirectionHasChanged

        Dim configNibble0 As Byte = 0
        Dim configNibble1 As Byte = 0

        If Dio8_Nibble0_XA20.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output Then
            configNibble0 = 1
        End If

        If Dio8_Nibble1_XA20.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output Then
            configNibble1 = 1
        End If

        ' Bit 0 is set when nibble 0 is an output and bit 1 when nibble 1 is an output. For
        ' example, nibble 1 as output and nibble 0 as input gives 2; both as outputs gives 3.
        alreviaController.SetExtDioIOConfiguration(CByte(configNibble1 << 1) Or configNibble0)

    End Sub

    Private Sub Dio8_Nibble01_XA20_ValueHasChanged(sender As Object, e As EventArgs) Handles Dio8_Nibble1_XA20.ValueHasChanged, Dio8_Nibble0_XA20.ValueHasChanged

        ' Nibble 1 goes to bits 4..7 and nibble 0 to bits 0..3, so the byte is always rebuilt from
        ' both controls. For example, nibble 1 = 3 and nibble 0 = 10 give &H3A = 58.
        Dim dout = CByte(Dio8_Nibble1_XA20.OutputValue << 4) Or Dio8_Nibble0_XA20.OutputValue

        alreviaController.SetDioExtOutput(dout)

    End Sub

#End Region

End Class
End Namespace
