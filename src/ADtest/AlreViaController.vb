' Drives an AlreVia measurement system for the ADtest application. Start boots the hardware, sizes
' its memory and loads its processes. A one-second Windows Forms timer then polls the system: it
' first waits for an init handshake, then forwards analog, digital and counter readings as events.
' The handshake runs between the controller's own state (aktuellerZustand) and a state parameter
' on the device, read and written through GetZustandAlreVia and SetZustandAlreVia. Setter methods
' write configuration, outputs and calibration values into the device's Datas and Pars arrays at
' fixed indexes given by the private enums, and driver exceptions are logged to a file and
' re-raised as events.
Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace ADtest
''' <summary>
''' Owns one Driver.AlreViaSystem and one timer from construction until Dispose, which releases
''' both.
''' </summary>
Public Class AlreViaController
    Implements IDisposable

#Region "Declarations"

    ''' <summary>
    ''' 32768 is 2^15, the midpoint of the 0 to 65535 range of an unsigned 16-bit value.
    ''' </summary>
    Friend Const NullVolt16Bit As Integer = 32768

    ''' <summary>
    ''' The driver object is created before anything else so that later calls always find it, while
    ''' the controller stays in Anwendungsstart until Start is called.
    ''' </summary>
    Public Sub New()
        AlreViaSystemErzeugen()
        AlreViaTimerErzeugen(alreviaTimer)
        AlreViaSystemTypeInit()
        ErweiterungenInit()
        ZustandInit()
    End Sub
#End Region


#Region "AlreViaController - Timer-Steuerung"
    ''' <summary>
    ''' Raised for driver exceptions from polling and from the setter methods, after the exception
    ''' has been written to the error log.
    ''' </summary>
    Friend Event AlreViaControllerException(ex As Exception)
    Private alreviaTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' ByRef is needed so that the new timer is stored in the caller's field, alreviaTimer. The
    ''' timer fires every 1000 ms but stays disabled until Start enables it.
    ''' </summary>
    Private Sub AlreViaTimerErzeugen(ByRef zuErzeugenderTimer As System.Windows.Forms.Timer)
        zuErzeugenderTimer = New System.Windows.Forms.Timer
        With zuErzeugenderTimer
            .Interval = 1000
            .Enabled = False
            AddHandler .Tick, AddressOf AlreViaTimer_Tick
        End With
    End Sub
    ''' <summary>
    ''' One polling step, whose behaviour depends on aktuellerZustand: in StartWartenAufInitEnde it
    ''' completes the start handshake, and in Betrieb it forwards readings.
    ''' </summary>
    Private Sub AlreViaTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' Disabling the timer first means it only runs again when the handler reaches its end, so
        ' every Exit Sub below stops polling until Start is called again.
        alreviaTimer.Enabled = False
        Try
            Select Case aktuellerZustand
                ' If the device state is neither ZustandEnde nor ZustandWaitForGui, nothing
                ' happens here, and the timer restart at the end checks again one second later.
                Case Zustand.StartWartenAufInitEnde
                    ' ZustandEnde during init means the device stopped on its own, so the start
                    ' fails with a StartFehler message naming the selected type.
                    If GetZustandAlreVia() = ZustandAlrevia.ZustandEnde Then
                        'Fehler: AlreVia-System hat wegen falschem Typ abgebrochen
                        RaiseEvent StartFehler(String.Format(CultureInfo.CurrentCulture, "Wrong type of AlreVia-System. Should be {0} but is ProII which is not supported by ADtest.", [Enum].GetName(GetType(AlreViaSystemType), AlreViaSystemTypeAktuell)))
                        Exit Sub
                    ElseIf GetZustandAlreVia() = ZustandAlrevia.ZustandWaitForGui Then
                        'AlreVia-System wartet auf Bestätigung durch GUI
                        Dim alreviaKonfig As Integer() = GetAlreViaKonfiguration()
                        Dim alreviaSystemTypeErstelltePrograme As AlreViaSystemType
                        ' Index 1 of the configuration array holds the system type that the loaded
                        ' processes report, which is compared with the type the user passed to
                        ' Start.
                        alreviaSystemTypeErstelltePrograme = CType(alreviaKonfig(DataKonfiguration.AlreViaSystemType), AlreViaSystemType)
                        'Abbrechen, wenn Systemtyp nicht dem ausgewählten Systemtyp entspricht
                        If alreviaSystemTypeErstelltePrograme <> AlreViaSystemTypeAktuell Then
                            Dim Meldung As String = ""
                            ' The reported type picks the message: the first group of types is
                            ' unsupported, the second group is supported but differs from the
                            ' selection, and any other value is unknown.
                            Select Case alreviaSystemTypeErstelltePrograme
                                Case AlreViaSystemType.GoldRevA, AlreViaSystemType.Light16RevA, AlreViaSystemType.ProT9, AlreViaSystemType.ProT10, AlreViaSystemType.ProT11, AlreViaSystemType.ProT12
                                    Meldung = String.Format(CultureInfo.CurrentCulture, "The AlreVia-{0} is not supported by ADtest.", [Enum].GetName(GetType(AlreViaSystemType), alreviaSystemTypeErstelltePrograme))
                                Case AlreViaSystemType.GoldRevB, AlreViaSystemType.Light16RevB, AlreViaSystemType.GoldII, AlreViaSystemType.GoldIII
                                    Meldung = "Wrong AlreVia-System type selected."
                                Case Else
                                    Meldung = "AlreVia-System type unknown."
                            End Select
                            RaiseEvent StartFehler(Meldung)
                            Exit Sub
                        End If
                        'Aktuelle SerialNr lesen
                        SerialNumber = GetAlreViaSerialNumber()
                        Dim fortfahren As DialogResult
                        'Test ob Ticoprozess läuft
                        If alreviaKonfig(DataKonfiguration.TiCoStatus) = TiCoStatus.Running Then
                            ' The event argument is passed ByRef with No as default, so a handler
                            ' must set it to Yes to continue; with no handler attached the start
                            ' is aborted.
                            fortfahren = DialogResult.No
                            RaiseEvent StartTiCoRunning(fortfahren)
                            'nur fortfahren, wenn OK, ansonsten Abbruch
                            If fortfahren <> DialogResult.Yes Then
                                RaiseEvent StartAbgebrochen()
                                Exit Sub
                            End If
                        End If
                        'Erweiterungen aus Konfiguration filtern
                        Dim alreviaKonfigErw As Integer = alreviaKonfig(DataKonfiguration.Erweiterungen)

                        ' Extension bits reported by the device are extended from the measured
                        ' memory and the bus configuration before they are handed on. For example,
                        ' a GoldRevB with 256 KiB program memory and 256 KiB data memory sums to
                        ' 512, so 512 is added to the bits.
                        Select Case AlreViaSystemTypeAktuell
                            Case AlreViaSystemType.GoldRevB
                                If (ProgrammSpeicherInKiB + DatenSpeicherInKiB) = 512 Then
                                    alreviaKonfigErw += 512
                                End If
                            Case AlreViaSystemType.GoldII
                                ' For a GoldII whose Anybus bit is set, the AnybusType
                                ' configuration value adds either the Profibus flag or the
                                ' DeviceNet flag; any other value adds neither.
                                If (alreviaKonfigErw And ErweiterungsTyp.GoldIIAnybus) <> 0 Then 'Anybus Bit für AlreVia-GoldII
                                    Select Case CType(alreviaKonfig(DataKonfiguration.AnybusType), GoldIIAnybusType)
                                        Case GoldIIAnybusType.GoldIIAnybusTypeProfibus
                                            'Profibus
                                            alreviaKonfigErw += ErweiterungsTyp.GoldIIProfibus
                                        Case GoldIIAnybusType.GoldIIAnybusTypeDeviceNet
                                            'DeviceNet
                                            alreviaKonfigErw += ErweiterungsTyp.GoldIIDeviceNet
                                    End Select
                                End If
                                If (alreviaKonfigErw And ErweiterungsTyp.GoldIICan) <> 0 Then
                                    ' When the CAN bit is set, the CAN-type bit chooses the flag:
                                    ' a cleared bit adds the high-speed flag and a set bit adds
                                    ' the low-speed flag.
                                    If (alreviaKonfigErw And ErweiterungsTyp.GoldIICanType) = 0 Then
                                        alreviaKonfigErw += ErweiterungsTyp.GoldIICanHS
                                    Else
                                        alreviaKonfigErw += ErweiterungsTyp.GoldIICanLS
                                    End If
                                End If
                            Case AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB
                                If (ProgrammSpeicherInKiB + DatenSpeicherInKiB) = 512 Then
                                    alreviaKonfigErw += 16
                                End If
                        End Select
                        ' The adjusted bit mask and the selected system type go to
                        ' Erweiterung.KonfigurationUebernehmen together with the Erweiterungen
                        ' collection built in ErweiterungenInit.
                        Erweiterung.KonfigurationUebernehmen(AlreViaSystemTypeAktuell, alreviaKonfigErw, Erweiterungen)
                        'alrevia in Zustand Betrieb schalten
                        SetZustandAlreVia(ZustandAlrevia.ZustandBetriebInit)
                        'ADtest signalisieren, dass alles OK war
                        RaiseEvent StartErfolgreich()
                        ' The device is switched to ZustandBetriebInit before the local state
                        ' changes, so the next tick already polls readings.
                        aktuellerZustand = Zustand.Betrieb
                    End If

                ' In operation each tick first checks process supervision and then forwards inputs
                ' and counters, about once per second.
                Case Zustand.Betrieb
                    ' A failed supervision check raises ProzesseNichtOk and leaves the timer
                    ' stopped, so polling ends.
                    If Not ProzesseOk() Then
                        'Signalisieren, dass es nicht weitergehen nicht funktioniert und dann anhalten
                        RaiseEvent ProzesseNichtOk()
                        Exit Sub
                    End If
                    InputAuswerten()
                    CNTAuswerten()
            End Select
            ' Reached only when no branch exited early, so polling continues.
            alreviaTimer.Enabled = True
            alreviaTimer.Start()

        Catch ex As Driver.AlreViaSystemException
            ' Fehler has no case in the Select above, and the timer is not restarted here, so
            ' polling ends after a driver error. Other exception types, such as the
            ' InvalidEnumArgumentException from GetZustandAlreVia, are not caught and also leave
            ' the timer stopped.
            aktuellerZustand = Zustand.Fehler
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Positions in the Input data array. The 16-bit and 18-bit channels share start index 1, and
    ''' the 14-bit and 12-bit channels share start index 17, so a resolution only selects one of two
    ''' 16-value blocks.
    ''' </summary>
    Private Enum DataInput
        Ain16BitKanal1 = 1
        Ain18BitKanal1 = 1
        Ain14BitKanal1 = 17
        Ain12BitKanal1 = 17
        Din = 33
        DinExt = 34
    End Enum
    ''' <summary>
    ''' The array is fetched with FirstArrayIndex.One, which the DataInput positions are counted
    ''' against.
    ''' </summary>
    Private Function GetInputValues() As Integer()
        Return alreviaSystem.Datas(Datas.Input).GetAsInteger(Driver.FirstArrayIndex.One)
    End Function
    Private Function GetCntValues() As Integer()
        Return alreviaSystem.Datas(Datas.CntValues).GetAsInteger(Driver.FirstArrayIndex.One)
    End Function
    Private Function GetCntPWValues() As Single()
        Return alreviaSystem.Datas(Datas.CntPWValues).GetAsSingle(Driver.FirstArrayIndex.One)
    End Function
    ''' <summary>
    ''' Digital words are read from fixed positions 33 and 34. The analog block is chosen by
    ''' adcResolutionInBit: at 12 bits, elements 17 to 32 are copied, and at 16 or 18 bits elements
    ''' 1 to 16. An unset or unknown resolution, including the initial 0, uses the 16-bit block. A
    ''' Nothing array from the driver skips all events for this tick.
    ''' </summary>
    Private Sub InputAuswerten()
        Dim inputValues As Integer() = GetInputValues()
        If Not IsNothing(inputValues) Then
            RaiseEvent DioInputValuesUpdated(CType(inputValues(DataInput.Din), Integer))
            RaiseEvent DioExtInputValuesUpdated(CType(inputValues(DataInput.DinExt), Integer))


            Dim dataIndexAin As Integer
            Select Case AdcResolutionInBit
                Case 18
                    dataIndexAin = DataInput.Ain18BitKanal1
                Case 16
                    dataIndexAin = DataInput.Ain16BitKanal1
                Case 14
                    dataIndexAin = DataInput.Ain14BitKanal1
                Case 12
                    dataIndexAin = DataInput.Ain12BitKanal1
                Case Else
                    dataIndexAin = DataInput.Ain16BitKanal1
            End Select
            ' A VB upper bound of 15 gives 16 elements, regardless of GetAinNumberOfChannels.
            Dim ainValues(15) As Integer
            Array.Copy(inputValues, dataIndexAin, ainValues, 0, ainValues.Length)
            RaiseEvent AinValuesUpdated(ainValues)
        End If
    End Sub
    ''' <summary>
    ''' CNTValuesUpdated is raised only when both the counter values and the float values could be
    ''' read.
    ''' </summary>
    Private Sub CNTAuswerten()
        Dim CntValues() As Integer = GetCntValues()
        If Not IsNothing(CntValues) Then
            Dim CntPWValues() As Single = GetCntPWValues()
            If Not IsNothing(CntPWValues) Then
                RaiseEvent CNTValuesUpdated(CntValues, CntPWValues)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Index of the float parameter that receives the user's voltage input during calibration.
    ''' </summary>
    Private Enum FPars
        UInVoltVonGui = 11
    End Enum
    Friend Event ProzesseNichtOk()
    ''' <summary>
    ''' Only Running is compared in the start handshake; Stopped and NotAvailable let the start go
    ''' on.
    ''' </summary>
    Private Enum TiCoStatus
        Stopped = 0
        Running = 1
        NotAvailable = -3
    End Enum
    Private Enum GoldIIAnybusType
        GoldIIAnybusTypeProfibus = 0
        GoldIIAnybusTypeDeviceNet = 1
    End Enum
    Private Enum GoldIICanType
        GoldIICanTypeHighspeed = 0
        GoldIICanTypeLowspeed = 1
    End Enum
    ''' <summary>
    ''' Reads the single configuration value at the supervision index. Nothing, an empty result or 0
    ''' count as OK, and any other value means the device reports a process problem.
    ''' </summary>
    Private Function ProzesseOk() As Boolean
        Dim prozessStatus() As Integer = alreviaSystem.Datas(Datas.Konfiguration).GetAsInteger(DataKonfiguration.Prozessueberwachung, 1, Driver.FirstArrayIndex.Zero)
        If IsNothing(prozessStatus) OrElse prozessStatus.Length < 1 OrElse prozessStatus(0) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function GetAlreViaKonfiguration() As Integer()
        Return alreviaSystem.Datas(Datas.Konfiguration).GetAsInteger(Driver.FirstArrayIndex.One)
    End Function
#End Region

#Region "Start"
    Friend Event StartErfolgreich()
    Friend Event StartFehler(ByVal message As String)
    Friend Event StartAbgebrochen()
    Friend Event StartSystemBereitsGebootet(ByRef fortfahren As DialogResult)
    Friend Event StartTiCoRunning(ByRef stoppTiCo As DialogResult)

    ''' <summary>
    ''' Start sequence: optionally reboot the previously used system, select the device and type,
    ''' ask before rebooting a system that already answers, then boot, read the memory layout, load
    ''' the processes and hand over to the timer. Driver exceptions end the start with StartFehler,
    ''' and aktuellerZustand then stays Start.
    ''' </summary>
    Friend Sub Start(deviceNo As Integer, systemType As AlreViaSystemType, letztesAlreViaSystemBooten As Boolean)
        Try
            aktuellerZustand = Zustand.Start
            'Falls erforderlich letztes AlreVia-System booten
            If letztesAlreViaSystemBooten Then
                ' Runs before AlreViaSystemTypeAktuell is overwritten, so it boots with the type
                ' from the previous Start; right after construction the type is Unbekannt and
                ' nothing is booted.
                AktuellesAlreViaSystemBooten(True)
            End If
            alreviaSystem.DeviceNumber = deviceNo
            AlreViaSystemTypeAktuell = systemType
            ' A result of 0 means the device already communicates; the handler is asked, and Yes
            ' is the default if no handler changes it.
            If CInt(alreviaSystem.TestCommunication()) = 0 Then
                'Kommunikation ist möglich, System ist bereits gebootet
                Dim fortfahren As DialogResult = DialogResult.Yes
                RaiseEvent StartSystemBereitsGebootet(fortfahren)
                If fortfahren <> DialogResult.Yes Then
                    RaiseEvent StartAbgebrochen()
                    Exit Sub
                End If
            End If
            'System booten
            alreviaSystem.Boot(GetProcessorType(systemType))
            'Speicherausstattung ermitteln und Parameter entsprechend initialisieren
            SpeicherausstattungErmitteln()
            'Prozesse laden und starten
            ProzesseLadenUndStarten(systemType)
            'Zustand ändern und Timer starten
            aktuellerZustand = Zustand.StartWartenAufInitEnde
            ' The timer starts only after the processes are loaded; the first tick then waits for
            ' the device to reach ZustandWaitForGui.
            alreviaTimer.Start()
        Catch ex As Driver.AlreViaSystemException
            ' Start reports through StartFehler with the driver's message instead of
            ' AlreViaControllerException.
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent StartFehler(ex.Message)
        End Try
    End Sub
    Private alreviaSystem As Driver.AlreViaSystem
    ''' <summary>
    ''' Picks the process files for the system type. The main and low process files exist for each
    ''' listed type, and a calibration process exists only for GoldII and XA20RevA. Types without a
    ''' case return before anything is loaded, while Start still goes on to start the timer.
    ''' </summary>
    Private Sub ProzesseLadenUndStarten(ByVal systemType As AlreViaSystemType)
        Dim Prozess As String
        Dim Prozesslow As String
        Dim ProzessCal As String
        ProzessCal = ""
        Select Case systemType
            Case AlreViaSystemType.GoldIII
                Prozess = ".\processes\adtestGoldIII.TCA"
                Prozesslow = ".\processes\adtestlowGoldIII.TCB"
            Case AlreViaSystemType.GoldII
                Prozess = ".\processes\adtestGoldII.TBA"
                Prozesslow = ".\processes\adtestlowGoldII.TBB"
                ProzessCal = ".\processes\adtestKalibrierungGoldII.TBC"
            Case AlreViaSystemType.GoldRevB
                Prozess = ".\processes\adtestGold.T9A"
                Prozesslow = ".\processes\adtestlowGold.T9B"
            Case AlreViaSystemType.Light16RevB
                Prozess = ".\processes\adtestLight16.T9A"
                Prozesslow = ".\processes\adtestlowLight16.T9B"
            Case AlreViaSystemType.XA20RevA
                Prozess = ".\processes\adtestXA20.TC1A"
                Prozesslow = ".\processes\adtestlowXA20.TC1B"
                ProzessCal = ".\processes\adtestKalibrierungXA20.TC1C"
            Case AlreViaSystemType.ProT12
                Exit Sub
            Case Else
                Exit Sub
        End Select
        Driver.Tools.SetExtendedDebugPattern("AlreVia_All")
        ' Process slot 11 takes the main file, 12 the low file and 13 the optional calibration
        ' file; only slot 11 is started here.
        alreviaSystem.Processes(11).Load(Prozess) 'Prozesse laden
        alreviaSystem.Processes(12).Load(Prozesslow)
        If ProzessCal <> "" Then
            alreviaSystem.Processes(13).Load(ProzessCal)
        End If
        alreviaSystem.Processes(11).Start() 'neue Prozesse starten
    End Sub

    ''' <summary>
    ''' Divisors from bytes to the unit used by GesamtSpeicherAusFreiemSpeicher.
    ''' </summary>
    Friend Enum speicherEinheit
        KiB = 1024
        MiB = 1048576
    End Enum

    ''' <summary>
    ''' Each memory field is filled only for the system types that have that memory and is set to 0
    ''' for the others, which the extension handling in the tick relies on for its sum of program
    ''' and data memory.
    ''' </summary>
    Private Sub SpeicherausstattungErmitteln()
        If AlreViaSystemTypeAktuell = AlreViaSystemType.GoldII Then
            ErweiterterSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(alreviaSystem.GetFreeMemory(Driver.MemoryTypes.Type.EM), speicherEinheit.KiB)
        Else
            ErweiterterSpeicherInKiB = 0
        End If
        If AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Or AlreViaSystemTypeAktuell = AlreViaSystemType.GoldIII Then
            CMSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(alreviaSystem.GetFreeMemory(Driver.MemoryTypes.Type.CM), speicherEinheit.KiB)
            UMSpeicherInMiB = GesamtSpeicherAusFreiemSpeicher(alreviaSystem.GetFreeMemory(Driver.MemoryTypes.Type.UM), speicherEinheit.MiB)
        Else
            CMSpeicherInKiB = 0
            UMSpeicherInMiB = 0
        End If
        Select Case AlreViaSystemTypeAktuell
            Case AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB, AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB, AlreViaSystemType.GoldII
                ProgrammSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(alreviaSystem.GetFreeMemory(Driver.MemoryTypes.Type.PM), speicherEinheit.KiB)
                DatenSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(alreviaSystem.GetFreeMemory(Driver.MemoryTypes.Type.DM), speicherEinheit.KiB)
                ExternerSpeicherInMiB = GesamtSpeicherAusFreiemSpeicher(alreviaSystem.GetFreeMemory(Driver.MemoryTypes.Type.DX), speicherEinheit.MiB)
            Case Else
                ProgrammSpeicherInKiB = 0
                DatenSpeicherInKiB = 0
                ExternerSpeicherInMiB = 0
        End Select
    End Sub

    ''' <summary>
    ''' Rounds the free byte count up to the next power of two strictly greater than it and converts
    ''' the result to the requested unit. For example, 300000 free bytes gives 2^19 = 524288, or 512
    ''' KiB. An exact power such as 262144 also yields 524288, because the comparison is strict.
    ''' Zero or negative input stops at 2^0 = 1, which converts to 0.
    ''' </summary>
    Private Shared Function GesamtSpeicherAusFreiemSpeicher(freierSpeicherInByte As Integer, ergebnisSpeicherEinheit As speicherEinheit) As Integer
        Dim ergebnis As Integer
        For exponent As Integer = 0 To 31
            Dim speicher As Integer = CInt(Math.Pow(2, exponent))
            If speicher > freierSpeicherInByte Then
                ergebnis = CInt(speicher / CInt(ergebnisSpeicherEinheit))
                Exit For
            End If
        Next
        Return ergebnis
    End Function

    ''' <summary>
    ''' The memory properties below have private setters and are written only by
    ''' SpeicherausstattungErmitteln during Start.
    ''' </summary>
    Private _programmSpeicherInKiB As Integer
    Friend Property ProgrammSpeicherInKiB() As Integer
        Get
            Return _programmSpeicherInKiB
        End Get
        Private Set(value As Integer)
            _programmSpeicherInKiB = value
        End Set
    End Property

    Private _datenSpeicherInKiB As Integer
    Friend Property DatenSpeicherInKiB() As Integer
        Get
            Return _datenSpeicherInKiB
        End Get
        Private Set(value As Integer)
            _datenSpeicherInKiB = value
        End Set
    End Property

    Private _erweiterterSpeicherInKiB As Integer
    Friend Property ErweiterterSpeicherInKiB() As Integer
        Get
            Return _erweiterterSpeicherInKiB
        End Get
        Private Set(value As Integer)
            _erweiterterSpeicherInKiB = value
        End Set
    End Property

    Private _CMSpeicherInKiB As Integer
    Friend Property CMSpeicherInKiB() As Integer
        Get
            Return _CMSpeicherInKiB
        End Get
        Private Set(value As Integer)
            _CMSpeicherInKiB = value
        End Set
    End Property

    Private _UMSpeicherInMiB As Integer
    Friend Property UMSpeicherInMiB() As Integer
        Get
            Return _UMSpeicherInMiB
        End Get
        Private Set(value As Integer)
            _UMSpeicherInMiB = value
        End Set
    End Property

    Private _externerSpeicherInMiB As Integer
    Friend Property ExternerSpeicherInMiB() As Integer
        Get
            Return _externerSpeicherInMiB
        End Get
        Private Set(value As Integer)
            _externerSpeicherInMiB = value
        End Set
    End Property

    ''' <summary>
    ''' Read directly from the driver on every access.
    ''' </summary>
    Friend ReadOnly Property ProcessorType As Driver.ProcessorType
        Get
            Return alreviaSystem.ProcessorType
        End Get
    End Property

    ''' <summary>
    ''' Gains rejected by CheckPgaGain are ignored, and before Start the value is dropped rather
    ''' than stored.
    ''' </summary>
    Friend Sub SetPgaGain(pgaGain As Integer)

        If Controls.AnalogIoChannel.CheckPgaGain(pgaGain) = True Then
            If aktuellerZustand = Zustand.Anwendungsstart Then
                Exit Sub
            End If
            Try
                ' The device stores the exponent of the gain, so a gain of 8 is written as Log2(8)
                ' = 3.
                Dim tmpArray() As Integer = {CType(Math.Log(CDbl(pgaGain), 2), Integer)}
                alreviaSystem.Datas(Datas.Konfiguration).SetAsInteger(DataKonfiguration.AinPga, tmpArray.Length, tmpArray)
            Catch ex As Driver.AlreViaSystemException
                AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Only stores the value for InputAuswerten; nothing is sent to the device, and values set
    ''' before Start are dropped.
    ''' </summary>
    Friend Sub SetAdcResolution(resolutionInBit As Integer)
        If Controls.AnalogIoChannel.CheckResolutionInBit(resolutionInBit) = True Then
            If aktuellerZustand <> Zustand.Anwendungsstart Then
                adcResolutionInBit = resolutionInBit
            End If
        End If
    End Sub
#End Region
#Region "Analog"

    ''' <summary>
    ''' Stays 0 until SetAdcResolution succeeds, which makes InputAuswerten use the 16-bit block.
    ''' </summary>
    Private adcResolutionInBit As Integer

    Friend Event AinValuesUpdated(values() As Integer)

    ''' <summary>
    ''' Channels are 1-based: channel 1 writes output index 1 and channel 3 index 3. Analog outputs
    ''' occupy indexes 1 to 8, because Dout follows at 9.
    ''' </summary>
    Friend Sub SetAnalogOutput(channel As Integer, valueInDigits As Integer)
        If aktuellerZustand = Zustand.Anwendungsstart Then
            Exit Sub
        End If
        Try
            Dim tmparray() As Integer = {valueInDigits}
            alreviaSystem.Datas(Datas.Output).SetAsInteger(DataOutput.AoutKanal1 + channel - 1, tmparray.Length, tmparray)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try

    End Sub
#End Region

#Region "CNT"

    Friend Event CNTValuesUpdated(CntValues() As Integer, CntPWValues() As Single)

#End Region

#Region "digitale Ein Ausgänge"

    ''' <summary>
    ''' Unlike the analog setters, the digital and counter setters do not check aktuellerZustand and
    ''' write to the device in any state.
    ''' </summary>
    Friend Sub SetDioIOConfiguration(configuration As Integer)
        Try
            Dim Value() As Integer = {configuration}
            alreviaSystem.Datas(Datas.Konfiguration).SetAsInteger(DataKonfiguration.D32ConfDio, Value.Length, Value)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
    Friend Sub SetExtDioIOConfiguration(configuration As Integer)
        Try
            Dim Value() As Integer = {configuration}
            alreviaSystem.Datas(Datas.Konfiguration).SetAsInteger(DataKonfiguration.D32ExtConfDio, Value.Length, Value)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The whole digital output word is written at once, one bit per output.
    ''' </summary>
    Friend Sub SetDioOutput(ByVal BitValues As Integer)
        Try
            Dim Value() As Integer = {BitValues}
            alreviaSystem.Datas(Datas.Output).SetAsInteger(DataOutput.Dout, Value.Length, Value)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
    Friend Sub SetDioExtOutput(ByVal BitValues As Integer)
        Try
            Dim Value() As Integer = {BitValues}
            alreviaSystem.Datas(Datas.Output).SetAsInteger(DataOutput.DoutExt, Value.Length, Value)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
    Friend Event DioInputValuesUpdated(value As Integer)
    Friend Event DioExtInputValuesUpdated(value As Integer)


#End Region

#Region "Zähler"
    ''' <summary>
    ''' Counters are 1-based: CNT_NO 1 writes configuration index 9 and CNT_NO 7 index 15. The
    ''' device state is switched to ZustandInitCounter only after the value is written, so the
    ''' device finds the new configuration when it acts.
    ''' </summary>
    Friend Sub SetCNTConf(ByVal CNT_NO As Integer, ByVal configuration As Integer)
        Try
            Dim Value() As Integer = {configuration}
            alreviaSystem.Datas(Datas.Konfiguration).SetAsInteger(DataKonfiguration.CNT1Conf + CNT_NO - 1, Value.Length, Value)
            SetZustandAlreVia(ZustandAlrevia.ZustandInitCounter)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' The counter number goes to parameter 20 before the state switch, for the same reason as in
    ''' SetCNTConf.
    ''' </summary>
    Friend Sub ClearCNT(ByVal CNT_NO As Integer)
        Try
            alreviaSystem.Pars(Pars.cntToClear).Value = CNT_NO
            SetZustandAlreVia(ZustandAlrevia.ZustandClearCounter)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
#End Region
#Region "Kalibrierung"
    ''' <summary>
    ''' 1-based positions in the Output data array.
    ''' </summary>
    Private Enum DataOutput
        AoutKanal1 = 1
        Dout = 9
        DoutExt = 10
    End Enum
    ''' <summary>
    ''' 1-based positions in the Konfiguration data array, read by the tick and written by the
    ''' setters.
    ''' </summary>
    Private Enum DataKonfiguration
        AlreViaSystemType = 1
        Erweiterungen = 2
        AnybusType = 3
        TiCoStatus = 4
        Prozessueberwachung = 5
        AinPga = 6
        D32ConfDio = 7
        D32ExtConfDio = 8
        CNT1Conf = 9
        CNT2Conf = 10
        CNT3Conf = 11
        CNT4Conf = 12
        CNT5Conf = 13
        CNT6Conf = 14
        CNT7Conf = 15
    End Enum
    ''' <summary>
    ''' Indexes of the driver's Datas arrays used by this class.
    ''' </summary>
    Private Enum Datas
        Setup = 1
        Konfiguration = 2
        Input = 3
        Output = 4
        KalEeprom = 5
        KalMesswerte = 6
        SerialNumber = 7
        calDateRead = 8
        calDateWrite = 9
        CntValues = 10
        CntPWValues = 11
    End Enum
    ''' <summary>
    ''' Indexes of the driver's integer parameters used by this class.
    ''' </summary>
    Private Enum Pars
        ZustandAlreVia = 1
        CalState = 11
        CalMode = 12
        CalChannel = 13
        CalAdcNumber = 14
        CalOffset = 15
        CalGain = 16
        CalUInDigits = 17
        CalError = 18
        cntToClear = 20
    End Enum

    ''' <summary>
    ''' Writes day, month and year, in that order, to positions 1 to 3 of the calibration-date data
    ''' array.
    ''' </summary>
    Friend Sub SetCalDate()
        Try
            Dim heute() As Integer = {Now.Day, Now.Month, Now.Year}
            alreviaSystem.Datas(Datas.calDateWrite).SetAsInteger(1, 3, heute)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads four values from position 1 into a zero-based local array. On a driver error the ByRef
    ''' arguments keep whatever the caller passed in.
    ''' </summary>
    Friend Sub GetCalDate(ByRef Day As Integer, ByRef Month As Integer, ByRef Year As Integer, ByRef User As Integer)
        Try
            Dim kalibrierDatum(3) As Integer
            alreviaSystem.Datas(Datas.calDateRead).GetAsInteger(1, 4, kalibrierDatum)
            Day = kalibrierDatum(0)
            Month = kalibrierDatum(1)
            Year = kalibrierDatum(2)
            User = kalibrierDatum(3)
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Serves the calibration dialog: each job either fills fields of e.CalibrationData from the
    ''' device or writes one of its fields to a calibration parameter.
    ''' </summary>
    Friend Sub CalibrationJobEventHandler(sender As Object, e As CalibrationJobEventArgs)
        Try
            With e.CalibrationData
                Select Case .Job
                    Case CalibrationJob.GetCalibrationCoreData
                        .CalibrationCoreData.AlreViaSystemType = AlreViaSystemTypeAktuell
                        .CalibrationCoreData.SerialNumber = SerialNumber
                        .CalibrationCoreData.Data = alreviaSystem.Datas(Datas.KalEeprom).GetAsInteger(Driver.FirstArrayIndex.Zero)
                    Case CalibrationJob.SetCalibrationCoreData
                        ' The calibration core data is written to the device only if it validates
                        ' against the current system type and serial number.
                        .CalibrationCoreData.ValidateData(AlreViaSystemTypeAktuell, SerialNumber)
                        If .CalibrationCoreData.DataValid Then
                            alreviaSystem.Datas(Datas.KalEeprom).SetAsInteger(.CalibrationCoreData.Data, 0)
                        End If
                    Case CalibrationJob.GetState
                        .State = CType(alreviaSystem.Pars(Pars.CalState).Value, CalibrationState)
                    Case CalibrationJob.SetAdcNumber
                        alreviaSystem.Pars(Pars.CalAdcNumber).Value = .AdcNumber
                    Case CalibrationJob.SetDacChannel
                        alreviaSystem.Pars(Pars.CalChannel).Value = .DacChannel
                    Case CalibrationJob.SetGain
                        alreviaSystem.Pars(Pars.CalGain).Value = .GainInDigits
                    Case CalibrationJob.SetOffset
                        alreviaSystem.Pars(Pars.CalOffset).Value = .OffsetInDigits
                    Case CalibrationJob.SetMode
                        alreviaSystem.Pars(Pars.CalMode).Value = CType(.Mode, Integer)
                    Case CalibrationJob.SetState
                        alreviaSystem.Pars(Pars.CalState).Value = CType(.State, Integer)
                    Case CalibrationJob.SetUInDigit
                        alreviaSystem.Pars(Pars.CalUInDigits).Value = CInt(.UserInputInDigits)
                    Case CalibrationJob.SetUInVolt
                        alreviaSystem.FPars(FPars.UInVoltVonGui).Value = CSng(.UserInputInVolts)
                    Case CalibrationJob.GetValues
                        .Values = alreviaSystem.Datas(Datas.KalMesswerte).GetAsInteger()
                End Select
            End With
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            RaiseEvent AlreViaControllerException(ex)
        End Try
    End Sub
#End Region
#Region "Systemfunktionen"
    ''' <summary>
    ''' Channel count per system type; unknown types report 1.
    ''' </summary>
    Friend Function GetAinNumberOfChannels() As Integer
        Select Case AlreViaSystemTypeAktuell
            Case AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB, AlreViaSystemType.GoldII, AlreViaSystemType.GoldIII
                Return 16
            Case AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB, AlreViaSystemType.XA20RevA
                Return 8
            Case Else
                Return 1
        End Select
    End Function
#End Region
#Region "Erweiterungen"
    Private _erweiterungen As Collection(Of Erweiterung)
    Friend Property Erweiterungen() As Collection(Of Erweiterung)
        Get
            Return _erweiterungen
        End Get
        Private Set(value As Collection(Of Erweiterung))
            _erweiterungen = value
        End Set
    End Property
    ''' <summary>
    ''' The collection is created first, then filled from an XML file embedded in the assembly.
    ''' GetManifestResourceStream returns Nothing if the resource name is not found, and that value
    ''' is passed on unchanged.
    ''' </summary>
    Private Sub ErweiterungenInit()
        Erweiterungen = New Collection(Of Erweiterung)

        Dim xmlFuerErweiterungen As IO.Stream
        xmlFuerErweiterungen = Me.GetType().Assembly.GetManifestResourceStream("AlreVia.ADtest.Erweiterungen.xml")
        Erweiterung.CollectionFuellen(Erweiterungen, xmlFuerErweiterungen)
    End Sub
#End Region
#Region "SerialNumber"
    Private _serialNumber As String = ""
    Friend Property SerialNumber() As String
        Get
            Return _serialNumber
        End Get
        Private Set(value As String)
            _serialNumber = value
        End Set
    End Property
    ''' <summary>
    ''' Only ProT11, ProT12 and GoldIII systems report a serial number; all other types yield an
    ''' empty string.
    ''' </summary>
    Private Function GetAlreViaSerialNumber() As String
        Select Case AlreViaSystemTypeAktuell
            Case AlreViaSystemType.ProT11, AlreViaSystemType.ProT12, AlreViaSystemType.GoldIII
                Return alreviaSystem.Datas(Datas.SerialNumber).GetAsString()
            Case Else
                Return ""

        End Select
    End Function
    ''' <summary>
    ''' False for both Nothing and the empty string returned for types without a serial number.
    ''' </summary>
    Friend Function SerialNumberAvailable() As Boolean
        Return (Not IsNothing(SerialNumber)) AndAlso (SerialNumber <> "")
    End Function
#End Region
#Region "Logging und Fehlerbehandlung"
    Private Shared Sub AlreViaExceptionLogEintrag(ex As Driver.AlreViaSystemException)
        EintragInsErrorLog("AlreVia", ex.ToString)
    End Sub
    ''' <summary>
    ''' Appends one entry to ADtest.Error.log in the common application data folder, but only while
    ''' the LogErrors setting is on; otherwise nothing is written.
    ''' </summary>
    Friend Shared Sub EintragInsErrorLog(ByVal typ As String, ByVal beschreibung As String)
        If My.Settings.LogErrors Then
            Dim logDateiname As String = Application.CommonAppDataPath & "\ADtest.Error.log"
            Dim eintrag As String
            eintrag = vbCrLf
            eintrag = eintrag & "Datum: " & CStr(Now()) & vbCrLf
            eintrag = eintrag & "Typ: " & typ & vbCrLf & vbCrLf
            eintrag = eintrag & beschreibung & vbCrLf
            eintrag = eintrag & "----------------------------------------------" & vbCrLf & vbCrLf
            My.Computer.FileSystem.WriteAllText(logDateiname, eintrag, True)
        End If
    End Sub
#End Region

#Region "sonstige Funktionen"
    ''' <summary>
    ''' Maps the system type to the processor type used for booting; every unlisted type boots as
    ''' T2.
    ''' </summary>
    Private Shared Function GetProcessorType(ByVal systemType As AlreViaSystemType) As Driver.ProcessorType
        Select Case systemType
            Case AlreViaSystemType.GoldIII
                Return Driver.ProcessorType.T12
            Case AlreViaSystemType.GoldII
                Return Driver.ProcessorType.T11
            Case AlreViaSystemType.GoldRevB, AlreViaSystemType.Light16RevB
                Return Driver.ProcessorType.T9
            Case AlreViaSystemType.XA20RevA
                Return Driver.ProcessorType.T12_1
            Case Else
                Return Driver.ProcessorType.T2
        End Select
    End Function
    ''' <summary>
    ''' Returns True only if the registry key exists and its "Word" value is present and non-empty
    ''' as text. The key is closed in Finally even if reading throws.
    ''' </summary>
    Friend Shared Function AlreviaRestrictedModeEnabled() As Boolean
        Dim AlreviaRestrictedMode As Boolean = False
        Dim Sch As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\Felix")
        If Not IsNothing(Sch) Then ' Registry Daten können fehlen, wenn z.B. der AlreVia-Trieber nicht korrekt installiert wurde
            Try
                Dim WordValue As Object = Sch.GetValue("Word", Nothing)
                AlreviaRestrictedMode = Not IsNothing(WordValue) AndAlso Convert.ToString(WordValue, CultureInfo.CurrentCulture) <> ""
            Finally
                Sch.Close()
            End Try
        End If
        Return AlreviaRestrictedMode
    End Function
    ''' <summary>
    ''' Returns the exception instead of throwing it, so callers decide whether to throw; Nothing
    ''' means the value is a defined member of the enum.
    ''' </summary>
    Friend Shared Function CheckEnum(ByVal enumType As Type, ByVal value As Object, ByVal argumentName As String) As Exception
        If Not System.Enum.IsDefined(enumType, value) Then
            Return New System.ComponentModel.InvalidEnumArgumentException(argumentName, CInt(value), enumType)
        Else
            Return Nothing
        End If
    End Function


#End Region
#Region "Zustandsnotation"
    ''' <summary>
    ''' Local side of the start handshake. Anwendungsstart is the value before the first Start,
    ''' Fehler is set after a driver error in polling, and the timer handler acts only on
    ''' StartWartenAufInitEnde and Betrieb.
    ''' </summary>
    Private aktuellerZustand As Zustand
    Private Enum Zustand
        Anwendungsstart = 0
        Start = 1
        StartWartenAufInitEnde = 2
        Betrieb = 3
        Fehler = 4
    End Enum
    Private Sub ZustandInit()
        aktuellerZustand = Zustand.Anwendungsstart
    End Sub

    ''' <summary>
    ''' Values of the device's state parameter, shared with the loaded processes. The code reads
    ''' states 5 and 8, and it writes states 6, 9 and 10.
    ''' </summary>
    Private Enum ZustandAlrevia
        ZustandStart = 0
        ZustandGetAlreViaSystemType = 1
        ZustandGetSetup = 2
        ZustandSetupOk = 3
        ZustandGetTiCoStatus = 4
        ZustandWaitForGui = 5
        ZustandBetriebInit = 6
        ZustandBetrieb = 7
        ZustandEnde = 8
        ZustandInitCounter = 9
        ZustandClearCounter = 10
    End Enum
    ''' <summary>
    ''' A device value outside the enum, such as 11, throws InvalidEnumArgumentException instead of
    ''' being returned.
    ''' </summary>
    Private Function GetZustandAlreVia() As ZustandAlrevia
        Dim ZustandZuAnalysieren As ZustandAlrevia = CType(alreviaSystem.Pars(Pars.ZustandAlreVia).Value, AlreViaController.ZustandAlrevia)
        Dim ex As Exception = CheckEnum(GetType(ZustandAlrevia), ZustandZuAnalysieren, "Zustand auf AlreVia-System")
        If Not ex Is Nothing Then
            Throw ex
        End If
        Return ZustandZuAnalysieren
    End Function
    ''' <summary>
    ''' The same range check guards the write, so only defined states reach the device parameter.
    ''' </summary>
    Private Sub SetZustandAlreVia(ByVal neuerZustand As ZustandAlrevia)
        Dim ex As Exception = CheckEnum(GetType(ZustandAlrevia), neuerZustand, "zustandAlreVia")
        If Not ex Is Nothing Then
            Throw ex
        End If
        alreviaSystem.Pars(Pars.ZustandAlreVia).Value = CInt(neuerZustand)
    End Sub

#End Region
#Region "AlreViaSystemType"
    Private _AlreViaSystemTypeAktuell As AlreViaSystemType
    Private Sub AlreViaSystemTypeInit()
        _AlreViaSystemTypeAktuell = AlreViaSystemType.Unbekannt
    End Sub
    Friend Property AlreViaSystemTypeAktuell() As AlreViaSystemType
        Get
            Return _AlreViaSystemTypeAktuell
        End Get
        Private Set(ByVal value As AlreViaSystemType)
            _AlreViaSystemTypeAktuell = value
        End Set
    End Property

#End Region
#Region "AlreViaBesonderheiten"
    Private Sub AlreViaSystemErzeugen()
        alreviaSystem = New Driver.AlreViaSystem
    End Sub
    ''' <summary>
    ''' Boots again with the current type. With exceptionWerfenWennEineAuftritt False, driver errors
    ''' are only logged and swallowed, and with True they are rethrown after logging.
    ''' </summary>
    Friend Sub AktuellesAlreViaSystemBooten(exceptionWerfenWennEineAuftritt As Boolean)
        Try
            If AlreViaSystemTypeAktuell <> AlreViaSystemType.Unbekannt Then
                alreviaSystem.Boot(GetProcessorType(AlreViaSystemTypeAktuell))
            End If
        Catch ex As Driver.AlreViaSystemException
            AlreViaExceptionLogEintrag(ex)
            If exceptionWerfenWennEineAuftritt Then
                Throw
            Else
                'Nix machen
            End If
        End Try
    End Sub

#End Region


#Region "IDisposable Support"
    Private disposedValue As Boolean ' Zum Erkennen redundanter Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Timer and driver are disposed only on the first call made with disposing True; later
        ' calls do nothing.
        If Not disposedValue Then
            If disposing Then
                alreviaTimer.Dispose()
                alreviaSystem.Dispose()
            End If
        End If
        disposedValue = True
    End Sub

#Region " IDisposable-Unterstützung "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Entwurfsmuster richtig zu implementieren.

    Public Sub Dispose() Implements IDisposable.Dispose
        ' No finalizer is declared in this class, so the call only matters for derived classes
        ' that add one.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

End Class
End Namespace
