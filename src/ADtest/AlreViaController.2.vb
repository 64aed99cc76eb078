Imports Microsoft.Win32
Imports System.ComponentModel
Imports AlreVia.Driver
Imports AlreVia.Controls
Imports System.Configuration

Namespace ADtest
    Public Class AlreViaController
        Implements IDisposable

        ''' <summary>
        ''' Mid-scale of the 16-bit range 0 to 65535, i.e. 2^15.
        ''' </summary>
        Friend Const NullVolt16Bit As Integer = 32768

        '----- Konstanten ---------------------------------------------------------------------------------------------

#Region "Konstanten für Datenfelder des ADwinsystems"
        ''' <summary>
        ''' Numbers of the data arrays on the device; they must match the arrays the loaded
        ''' processes use.
        ''' </summary>
        Private Enum Datas As Integer
            Setup = 1
            Konfiguration = 2
            Input = 3
            Output = 4
            KalEeprom = 5
            KalMesswerte = 6
            SerialNumber = 7
        End Enum
#End Region
#Region "Konstanten für Datenposition im Datenfeld Konfiguration"
        Private Enum DataKonfiguration As Integer
            AlreViaSystemType = 1
            Erweiterungen = 2
            AnybusType = 3
            TiCoStatus = 4
            Prozessueberwachung = 5
            AinPga = 6
            D32ConfDio = 7
            D32ExtConfDio = 8
        End Enum
        Private Enum GoldIIAnybusType As Integer
            GoldIIAnybusTypeProfibus = 0
            GoldIIAnybusTypeDeviceNet = 1
        End Enum
        Private Enum TiCoStatus As Integer
            Stopped = 0
            Running = 1
            NotAvailable = -3
        End Enum
#End Region
#Region "Konstanten für Datenposition im Datenfeld Input"
        ''' <summary>
        ''' The positions are used directly as indexes into the array read with FirstArrayIndex.One.
        ''' The 16- and 18-bit values share positions 1 to 16, and the 12- and 14-bit values share
        ''' positions 17 to 32.
        ''' </summary>
        Private Enum DataInput As Integer
            Ain16BitKanal1 = 1
            Ain18BitKanal1 = 1
            Ain14BitKanal1 = 17
            Ain12BitKanal1 = 17
            Din = 33
            DinExt = 34
        End Enum
#End Region
#Region "Konstanten für Datenposition im Datenfeld Output"
        Private Enum DataOutput As Integer
            AoutKanal1 = 1
            Dout = 9
            DoutExt = 10
        End Enum
#End Region
#Region "Zustände des AlreVia-Systems (Parameter 1)"
        ''' <summary>
        ''' Values exchanged with the device through Par 1; both sides must use the same numbers.
        ''' </summary>
        Private Enum ZustandAlrevia As Integer
            ZustandStart = 0
            ZustandGetAlreViaSystemType = 1
            ZustandGetSetup = 2
            ZustandSetupOk = 3
            ZustandGetTiCoStatus = 4
            ZustandWaitForGui = 5
            ZustandBetriebInit = 6
            ZustandBetrieb = 7
            ZustandEnde = 8
        End Enum
#End Region
#Region "Konstanten Pars des AlreVia-Systems"
        ''' <summary>
        ''' Par indexes on the device; they must match the indexes the loaded processes use.
        ''' </summary>
        Private Enum Pars As Integer
            ZustandAlreVia = 1

            CalState = 11
            CalMode = 12
            CalChannel = 13
            CalAdcNumber = 14
            CalOffset = 15
            CalGain = 16
            CalUInDigits = 17
            CalError = 18
        End Enum
#End Region
#Region "Konstanten FPars des AlreVia-Systems"
        Private Enum FPars As Integer
            UInVoltVonGui = 11
        End Enum
#End Region
        ''' <summary>
        ''' 2^10 = 1024 and 2^20 = 1048576 bytes; GesamtSpeicherAusFreiemSpeicher divides by these.
        ''' </summary>
        Friend Enum speicherEinheit As Integer
            KiB = 2 ^ 10
            MiB = 2 ^ 20
        End Enum

        Private Enum Zustand As Integer
            Anwendungsstart = 0
            Start = 1
            StartWartenAufInitEnde = 2
            Betrieb = 3
            Fehler = 4
        End Enum

        Private Enum GoldIICanType As Integer
            GoldIICanTypeHighspeed = 0
            GoldIICanTypeLowspeed = 1
        End Enum

        '----- Events -------------------------------------------------------------------------------------------------

        ' für alle nicht auf einen einzelnen Kanal bezogenen Ausnahmen
        Friend Event AlreViaControllerException(ByVal ex As Exception)

        Friend Event ProzesseNichtOk()

#Region "Events für Start"
        Friend Event StartErfolgreich()
        '##################################################################################################################################
        '- Mögliche Fehler die Auftreten können ---------------------------
        '1) Falscher Systemtyp 
        '2) Unbekannter Systemtyp
        Friend Event StartFehler(ByVal message As String)
        '##################################################################################################################################
        Friend Event StartAbgebrochen()
        ''' <summary>
        ''' Handlers return their answer through the ByRef argument. The caller presets it, and that
        ''' preset decides when no handler is attached.
        ''' </summary>
        Friend Event StartSystemBereitsGebootet(ByRef fortfahren As DialogResult)
        Friend Event StartTiCoRunning(ByRef stoppTiCo As DialogResult)
#End Region

        ' Analogwerte
        Friend Event AinValuesUpdated(ByVal values() As Integer)

        ' Digitale Ein- bzw. Ausgänge
        Friend Event DioInputValuesUpdated(ByVal value As Integer)
        Friend Event DioExtInputValuesUpdated(ByVal value As Integer)

        '----- Konstruktor -------------------------------------------------------------------------------------------
        Public Sub New()
            AlreViaSystemErzeugen()
            AlreViaTimerErzeugen(Me.alreviaTimer)
            AlreViaSystemTypeInit()
            ErweiterungenInit()
            ZustandInit()
        End Sub

        '----- private Methoden --------------------------------------------------------------------------------------
#Region "zyklischer Ablauf"
        Private alreviaTimer As Timer

        Private Sub AlreViaTimerErzeugen(ByRef zuErzeugenderTimer As Timer)
            zuErzeugenderTimer = New Timer()
            With zuErzeugenderTimer
                ' Polls the device once per second.
                .Interval = 1000
                .Enabled = False

                AddHandler zuErzeugenderTimer.Tick, AddressOf AlreViaTimer_Tick
            End With
        End Sub

        Private Sub AlreViaTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            ' The timer stays off while a tick runs, so a slow device call cannot overlap the next
            ' tick. It is switched on again only at the end of a tick that runs through, so every
            ' Exit Sub or caught exception below stops the polling until Start is called again.
            Me.alreviaTimer.Enabled = False

            Try
                Select Case Me.aktuellerZustand
                    Case Zustand.StartWartenAufInitEnde
                        ' ZustandEnde at this point means the device process has stopped the
                        ' start, so no further polling follows.
                        If Me.GetZustandAlreVia() = ZustandAlrevia.ZustandEnde Then
                            '##################################################################################################################################
                            '- Mögliche Fehler die Auftreten können ---------------------------
                            '1) Falscher Systemtyp 
                            '2) Unbekannter Systemtyp
                            RaiseEvent StartFehler("Wrong type of AlreVia-System. Should be GoldII but is ProII which is not supported by ADtest.")
                            '##################################################################################################################################
                            Exit Sub
                        End If
                        ' Handshake through Par 1: the device process reports ZustandWaitForGui,
                        ' the configuration is checked here, and ZustandBetriebInit is written
                        ' back further down. Any other value leaves the state unchanged, so the
                        ' next tick polls again.
                        If Me.GetZustandAlreVia() = ZustandAlrevia.ZustandWaitForGui Then
                            Dim konfig() As Integer = Me.GetAlreViaKonfiguration()

                            ' Konfiguration an Instanzvariablen vergleichen
                            Dim systemTypeKonfiguration As AlreViaSystemType = CType(konfig(DataKonfiguration.AlreViaSystemType), AlreViaSystemType)
                            ' The type reported by the device must equal the type chosen in Start;
                            ' otherwise the start ends with a message and polling stops.
                            If Not systemTypeKonfiguration = Me.AlreViaSystemTypeAktuell Then
                                Dim fehlerMeldung As String = ""

                                Select Case systemTypeKonfiguration
                                    Case AlreViaSystemType.GoldRevA, AlreViaSystemType.Light16RevA, AlreViaSystemType.ProT9, AlreViaSystemType.ProT10, AlreViaSystemType.ProT11
                                        fehlerMeldung = String.Format(Globalization.CultureInfo.CurrentCulture, "The AlreVia-{0} is not supported by ADtest.", [Enum].GetName(GetType(AlreViaSystemType), systemTypeKonfiguration))
                                    Case AlreViaSystemType.GoldRevB, AlreViaSystemType.Light16RevB, AlreViaSystemType.GoldII
                                        fehlerMeldung = "Wrong AlreVia-System type selected."
                                    Case Else
                                        fehlerMeldung = "AlreVia-System type unknown."
                                End Select
                                '##################################################################################################################################
                                '- Mögliche Fehler die Auftreten können ---------------------------
                                '1) Falscher Systemtyp 
                                '2) Unbekannter Systemtyp
                                RaiseEvent StartFehler(fehlerMeldung)
                                '##################################################################################################################################
                                Exit Sub
                            End If

                            ' Beim GoldII kann die Seriennummer erst abgefragt werden, nachdem das System gebootet ist.
                            Me.SerialNumber = Me.GetAlreViaSerialNumber()

                            ' Wenn der TiCo läuft, muss dieser angehalten werden.
                            If konfig(DataKonfiguration.TiCoStatus) = 1 Then
                                ' The default is No, so only a handler that explicitly answers Yes
                                ' lets the start continue while the TiCo is running.
                                Dim stopptTiCo As DialogResult = DialogResult.No
                                RaiseEvent StartTiCoRunning(stopptTiCo)
                                If Not stopptTiCo = DialogResult.Yes Then
                                    RaiseEvent StartAbgebrochen()
                                    Exit Sub
                                End If
                            End If

                            ' Extension bits are added on top of the reported value before it goes
                            ' to KonfigurationUebernehmen. Bit 32 adds 128 (Profibus) or 256
                            ' (DeviceNet), and other Anybus types add nothing. Bit 8 adds 512 when
                            ' bit 64 is clear, else 1048.
                            Dim konfigWert As Integer = konfig(DataKonfiguration.Erweiterungen)

                            Select Case Me.AlreViaSystemTypeAktuell
                                Case AlreViaSystemType.GoldII        ' es handelt sich um ein Goldsystem
                                    If (konfigWert And 32%) <> 0 Then
                                        Dim anybusType As GoldIIAnybusType = CType(konfig(DataKonfiguration.AnybusType), GoldIIAnybusType)
                                        Select Case anybusType
                                            Case GoldIIAnybusType.GoldIIAnybusTypeProfibus
                                                konfigWert = konfigWert + 128% '+ The analogDefined and the shiftInOut commands are exelcutable
                                            Case GoldIIAnybusType.GoldIIAnybusTypeDeviceNet
                                                konfigWert = konfigWert + 256% ' analogDefined and shiftInOut always use port1 (cable) 
                                        End Select
                                    End If

                                    If (konfigWert And 8%) <> 0 Then
                                        If (konfigWert And 64%) = 0 Then
                                            ' 8bit-modules may configured
                                            konfigWert = konfigWert + 512%
                                        Else
                                            ' 64-bit-cards configured - more conditions must present
                                            konfigWert = konfigWert + 1048%
                                        End If
                                    End If

                                Case AlreViaSystemType.GoldRevB      ' es handelt sich um ein Goldln
                                    ' ProgrammSpeicherInKiB and DatenSpeicherInKiB come from
                                    ' SpeicherausstattungErmitteln, which Start runs before this
                                    ' timer is started. Both are 0 for system types that have no
                                    ' program or data memory.
                                    If Me.ProgrammSpeicherInKiB + Me.DatenSpeicherInKiB = 512 Then
                                        ' Dann ist ECB-Houston enthalten
                                        konfigWert = konfigWert + 512%
                                    End If

                                Case AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB       ' es handelt sich um ein 9er System
                                    If Me.ProgrammSpeicherInKiB + Me.DatenSpeicherInKiB = 512 Then
                                        ' Dann ist die neue Hardware enthalten
                                        konfigWert = konfigWert + 16%
                                    End If

                                Case Else
                                    ' Es handelt sich um nicht definierten Systemtyp
                            End Select

                            ' configuration of extensions at the driver-library
                            AlreVia.Controls.Erweiterung.KonfigurationUebernehmen(Me.AlreViaSystemTypeAktuell, konfigWert, Me.Erweiterungen)

                            ' Written before StartErfolgreich is raised, so the device is already
                            ' switched to operation when handlers run.
                            Me.SetZustandAlreVia(ZustandAlrevia.ZustandBetriebInit)
                            RaiseEvent StartErfolgreich()
                            Me.aktuellerZustand = Zustand.Betrieb
                        End If
                    Case Zustand.Betrieb
                        ' After ProzesseNichtOk the timer stays off, so inputs are no longer
                        ' polled.
                        If Not Me.ProzesseOk() Then
                            RaiseEvent ProzesseNichtOk()
                            Exit Sub
                        End If

                        Me.InputAuswerten()

                End Select
                ' Reached only when the tick ran through, so polling continues.
                Me.alreviaTimer.Enabled = True
                Me.alreviaTimer.Start()
            Catch ex As AlreVia.Driver.AlreViaSystemException
                Me.aktuellerZustand = Zustand.Fehler
                AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub

#Region "INPUT"
        Private Function GetInputValues() As Integer()
            Return Me.alreviaSystem.Datas(Datas.Input).GetAsInteger(FirstArrayIndex.One)
        End Function

        ''' <summary>
        ''' A null input array raises no events for this tick.
        ''' </summary>
        Private Sub InputAuswerten()
            Dim inputsWerte() As Integer

            inputsWerte = Me.GetInputValues()
            If Not IsNothing(inputsWerte) Then
                ' Digitale Inputs der sys14 Kanäle (unabhängig von der ADC-Resolution)
                RaiseEvent DioInputValuesUpdated(inputsWerte(DataInput.Din))

                ' Digitale Inputs der ext14 Kanäle (unabhängig von der ADC-Resolution)
                RaiseEvent DioExtInputValuesUpdated(inputsWerte(DataInput.DinExt))

                ' Analoge Inputs
                ' Welcher Teil des Datenfelds hat nun Bedeutung?
                Dim index As Integer
                ' With no valid resolution set yet (field still 0) or an unlisted value, the
                ' 16-bit positions are used.
                Select Case Me.adcResolutionInBit
                    Case 18
                        index = DataInput.Ain18BitKanal1
                    Case 16
                        index = DataInput.Ain16BitKanal1
                    Case 14
                        index = DataInput.Ain14BitKanal1
                    Case 12
                        index = DataInput.Ain12BitKanal1
                    Case Else
                        index = DataInput.Ain16BitKanal1
                End Select

                ' nun auswerten
                Dim values(15) As Integer
                ' Always copies 16 channels starting at index. With index 17 the array must hold
                ' at least 33 elements; the digital inputs above already need at least 35 (index
                ' 34).
                Array.Copy(inputsWerte, index, values, 0, values.Length)
                RaiseEvent AinValuesUpdated(values)
            End If
        End Sub
#End Region
        Private Function ProzesseOk() As Boolean
            ' Reads a single value at the Prozessueberwachung position, zero-based. Only a
            ' non-zero value counts as a fault, so a missing or empty result counts as OK.
            Dim processesOk() As Integer = Me.alreviaSystem.Datas(Datas.Konfiguration).GetAsInteger(DataKonfiguration.Prozessueberwachung, 1, FirstArrayIndex.Zero)
            If Not IsNothing(processesOk) Then
                If processesOk.Length >= 1 Then
                    If processesOk(0) <> 0 Then
                        Return False
                    End If
                End If
            End If

            Return True
        End Function
#End Region

        Private Function GetAlreViaKonfiguration() As Integer()
            Return Me.alreviaSystem.Datas(Datas.Konfiguration).GetAsInteger(FirstArrayIndex.One)
        End Function

        ' Initialisiert die Schnittstelle zum AlreVia-System
        Friend Sub Start(ByVal deviceNo As Integer, ByVal systemTyp As AlreViaSystemType, ByVal letztesAlreViaSystemBooten As Boolean)
            Try
                ' Leaving Anwendungsstart also unlocks SetPgaGain, SetAdcResolution and
                ' SetAnalogOutput, which do nothing in that state.
                Me.aktuellerZustand = Zustand.Start

                ' This must happen before AlreViaSystemTypeAktuell is overwritten below, because it
                ' boots with the type of the previous start. With True, a boot error is rethrown
                ' and ends up in the Catch of this method.
                If letztesAlreViaSystemBooten Then
                    Me.AktuellesAlreViaSystemBooten(True)
                End If

                Me.alreviaSystem.DeviceNumber = deviceNo
                Me.AlreViaSystemTypeAktuell = systemTyp
                ' A result of 0 counts as an already booted system. The handler can stop the start
                ' through the ByRef result; without a handler it stays Yes and the start goes on.
                If Me.alreviaSystem.TestCommunication() = 0 Then
                    Dim fortfahren As DialogResult = DialogResult.Yes
                    RaiseEvent StartSystemBereitsGebootet(fortfahren)
                    If Not fortfahren = DialogResult.Yes Then
                        RaiseEvent StartAbgebrochen()
                        Return
                    End If
                End If

                ' System booten
                Me.alreviaSystem.Boot(GetProcessorType(systemTyp))

                ' Must run before the tick handler, which uses the memory sizes to decide
                ' extension bits.
                Me.SpeicherausstattungErmitteln()

                ' start processes
                Me.ProzesseLadenUndStarten(systemTyp)

                ' The state is set before the timer starts, so the first tick already waits for
                ' the device handshake.
                Me.aktuellerZustand = Zustand.StartWartenAufInitEnde
                Me.alreviaTimer.Start()
            Catch ex As AlreVia.Driver.AlreViaSystemException
                Me.AlreViaExceptionLogEintrag(ex)
                ' für alle nicht an einen Kanal gebundene Ausnahmen
                RaiseEvent StartFehler(ex.Message)
            End Try
        End Sub

        Private Sub ProzesseLadenUndStarten(ByVal systemTyp As AlreViaSystemType)
            '---------------------------------------
            ' define file names of 3 processes to run 
            '---------------------------------------
            Dim file_with_path_proc1 As String = ""
            Dim file_with_path_proc2 As String = ""
            Dim file_with_path_proc3 As String = ""

            Select Case systemTyp
                Case AlreViaSystemType.GoldII
                    ' The paths are relative to the current working directory, not to the
                    ' executable.
                    file_with_path_proc1 = ".\processes\adtestGoldII.TB1"
                    file_with_path_proc2 = ".\processes\adtestlowGoldII.TB2"
                    file_with_path_proc3 = ".\processes\adtestKalibrierungGoldII.TB3"
                Case AlreViaSystemType.GoldRevB
                    file_with_path_proc1 = ".\processes\adtestGold.T91"
                    file_with_path_proc2 = ".\processes\adtestlowGold.T92"
                Case AlreViaSystemType.Light16RevB
                    file_with_path_proc1 = ".\processes\adtestLight16.T91"
                    file_with_path_proc2 = ".\processes\adtestlowLight16.T92"
                Case AlreViaSystemType.XA20RevA
                    file_with_path_proc1 = ".\processes\adtestXA20.TC11"
                    file_with_path_proc2 = ".\processes\adtestlowXA20.TC12"
                    file_with_path_proc3 = ".\processes\adtestKalibrierungXA20.TC13"
                Case Else
                    ' An unlisted type loads and starts nothing. Start still starts the timer,
                    ' which then waits for a Par 1 value that no loaded process sets.
                    Exit Sub
            End Select

            '---------------------------------------
            ' Load files
            '---------------------------------------
            Me.alreviaSystem.Processes(1).Load(file_with_path_proc1)
            Me.alreviaSystem.Processes(2).Load(file_with_path_proc2)
            ' Only GoldII and XA20RevA have a third process. Processes 2 and 3 are only loaded
            ' here; only process 1 is started.
            If Not file_with_path_proc3 = "" Then
                Me.alreviaSystem.Processes(3).Load(file_with_path_proc3)
            End If

            '---------------------------------------
            'start process 1 at mimalstem - highest priority
            '---------------------------------------
            Me.alreviaSystem.Processes(1).Start()
        End Sub

        Private Sub SpeicherausstattungErmitteln()
            ' Größe des Erweiterten Speichers des ADwinsystems
            If Me.AlreViaSystemTypeAktuell = AlreViaSystemType.GoldII Then
                ' Es ist ein Gold_II -> der Erweiterte Speicher ist verbaut
                Me.ErweiterterSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(Me.alreviaSystem.GetFreeMemory(MemoryTypes.Type.EM), speicherEinheit.KiB)
            Else
                ' Es ist kein Gold_II -> der Erweiterte Speicher ist NICHT verbaut
                Me.ErweiterterSpeicherInKiB = 0
            End If

            ' Größe von CM und UM
            If Me.AlreViaSystemTypeAktuell = AlreViaSystemType.XA20RevA Then
                Me.CMSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(Me.alreviaSystem.GetFreeMemory(MemoryTypes.Type.CM), speicherEinheit.KiB)
                Me.UMSpeicherInMiB = GesamtSpeicherAusFreiemSpeicher(Me.alreviaSystem.GetFreeMemory(MemoryTypes.Type.UM), speicherEinheit.MiB)
            Else
                ' Fields for memory the type lacks are reset to 0, so values from an earlier start
                ' with another type do not remain.
                Me.CMSpeicherInKiB = 0
                Me.UMSpeicherInMiB = 0
            End If

            Select Case Me.AlreViaSystemTypeAktuell
                Case AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB, AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB, AlreViaSystemType.GoldII
                    ' Programmspeicher, Datenspeicher, Externer Speicher nur für Gold, Light16 und GoldII
                    Me.ProgrammSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(Me.alreviaSystem.GetFreeMemory(MemoryTypes.Type.PM), speicherEinheit.KiB)
                    Me.DatenSpeicherInKiB = GesamtSpeicherAusFreiemSpeicher(Me.alreviaSystem.GetFreeMemory(MemoryTypes.Type.DM), speicherEinheit.KiB)
                    Me.ExternerSpeicherInMiB = GesamtSpeicherAusFreiemSpeicher(Me.alreviaSystem.GetFreeMemory(MemoryTypes.Type.DX), speicherEinheit.MiB)
                Case Else
                    Me.ProgrammSpeicherInKiB = 0
                    Me.DatenSpeicherInKiB = 0
                    Me.ExternerSpeicherInMiB = 0
            End Select
        End Sub

        ''' <summary>
        ''' Estimates the total size of a memory from its free bytes: it takes the smallest power of
        ''' two strictly above the free amount and converts it to the requested unit. Example:
        ''' 300000 free bytes give 2^19 = 524288, which is 512 KiB. Zero or negative input gives 2^0
        ''' = 1 byte, which is 0 in either unit.
        ''' </summary>
        Private Shared Function GesamtSpeicherAusFreiemSpeicher(ByVal freierSpeicherInByte As Integer, ByVal ergebnisSpeicherEinheit As speicherEinheit) As Integer
            Dim magnitude As Integer = 0

            Do
                Dim groesseVergleichsWertInByte As Integer = 2 ^ magnitude
                If groesseVergleichsWertInByte > freierSpeicherInByte Then
                    ' The division yields a Double, and CType rounds it to the nearest Integer
                    ' with ties to even. Example: 524288 bytes in MiB is 0.5, which becomes 0.
                    Dim groesseAlsErgebnisEinheit As Integer = CType(groesseVergleichsWertInByte / ergebnisSpeicherEinheit, Integer)
                    Return groesseAlsErgebnisEinheit
                End If

                magnitude = magnitude + 1
            Loop Until magnitude > 31

            Return 0
        End Function

#Region "Größe des Programmspeichers des ADwinsystems"
        Private _programmSpeicherInKiB As Integer
        Friend Property ProgrammSpeicherInKiB() As Integer
            Get
                Return Me._programmSpeicherInKiB
            End Get
            Private Set(ByVal value As Integer)
                Me._programmSpeicherInKiB = value
            End Set
        End Property
#End Region
#Region "Größe des Datenspeichers des ADwinsystems"
        Private _datenSpeicherInKiB As Integer
        Friend Property DatenSpeicherInKiB() As Integer
            Get
                Return Me._datenSpeicherInKiB
            End Get
            Private Set(ByVal value As Integer)
                Me._datenSpeicherInKiB = value
            End Set
        End Property
#End Region
#Region "Größe des Erweiterten Speichers des ADwinsystems"
        Private _erweiterterSpeicherInKiB As Integer
        Friend Property ErweiterterSpeicherInKiB() As Integer
            Get
                Return Me._erweiterterSpeicherInKiB
            End Get
            Private Set(ByVal value As Integer)
                Me._erweiterterSpeicherInKiB = value
            End Set
        End Property
#End Region
#Region "Größe von CM des ADwinsystems"
        Private _CMSpeicherInKiB As Integer
        Friend Property CMSpeicherInKiB() As Integer
            Get
                Return Me._CMSpeicherInKiB
            End Get
            Private Set(ByVal value As Integer)
                Me._CMSpeicherInKiB = value
            End Set
        End Property
#End Region
#Region "Größe von UM des ADwinsystems"
        Private _UMSpeicherInMiB As Integer
        Friend Property UMSpeicherInMiB() As Integer
            Get
                Return Me._UMSpeicherInMiB
            End Get
            Private Set(ByVal value As Integer)
                Me._UMSpeicherInMiB = value
            End Set
        End Property
#End Region
#Region "Größe des Externen Speichers des ADwinsystems"
        Private _externerSpeicherInMiB As Integer
        Friend Property ExternerSpeicherInMiB() As Integer
            Get
                Return Me._externerSpeicherInMiB
            End Get
            Private Set(ByVal value As Integer)
                Me._externerSpeicherInMiB = value
            End Set
        End Property
#End Region
#Region "Prozessortyp des ADwinsystems"
        Friend ReadOnly Property ProcessorType() As Driver.ProcessorType
            Get
                Return Me.alreviaSystem.ProcessorType
            End Get
        End Property
#End Region

        Friend Sub SetPgaGain(ByVal pgaGain As Integer)
            If Not Aio.CheckPgaGain(pgaGain) Then
                Exit Sub
            End If

            ' "Preliminary initialization" of adwinsystem (first Gui acts after "Start")
            If Me.aktuellerZustand = Zustand.Anwendungsstart Then
                Exit Sub
            End If

            ' send new pgaGain to alrevia-system
            Try
                ' The device takes the exponent, not the gain itself. Example: a gain of 8 is sent
                ' as 3 and a gain of 1 as 0.
                Dim pga As Integer = CType(Math.Log(pgaGain, 2), Integer)
                Dim pga_array() As Integer = {pga}

                alreviaSystem.Datas(Datas.Konfiguration).SetAsInteger(DataKonfiguration.AinPga, pga_array.Length, pga_array)
            Catch ex As AlreViaSystemException
                Me.AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub

        '''<summary>Resolution of ADC switchs.</summary>
        Private adcResolutionInBit As Integer

        Friend Sub SetAdcResolution(ByVal resolutionInBit As Integer)
            ' choose resolution (by ADC-Resolution)
            If Not Aio.CheckResolutionInBit(resolutionInBit) Then
                Exit Sub
            End If

            ' "Preliminary initialization" of adwinsystem (first Gui acts after "Start")
            If Me.aktuellerZustand = Zustand.Anwendungsstart Then
                Exit Sub
            End If

            ' Only stored here; it takes effect in InputAuswerten on the next tick.
            Me.adcResolutionInBit = resolutionInBit
        End Sub

        ' Kanalnummer beginnt bei 1
        Friend Sub SetAnalogOutput(ByVal channel As Integer, ByVal valueInDigits As Integer)
            ' "Preliminary initialization" of adwinsystem (first Gui acts after "Start")
            If Me.aktuellerZustand = Zustand.Anwendungsstart Then
                Exit Sub
            End If

            Try
                Dim values() As Integer = New Integer() {valueInDigits}
                ' Channel 1 maps to position 1. Analog channels use positions 1 to 8 and Dout sits
                ' at 9, so the channel must stay within 1 to 8 or the write lands in the digital
                ' output fields.
                alreviaSystem.Datas(Datas.Output).SetAsInteger(DataOutput.AoutKanal1 + (channel - 1), values.Length, values)
            Catch ex As AlreViaSystemException
                Me.AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub

        Friend Sub SetDioIOConfiguration(ByVal configuration As Integer)
            ' IOConfiguration is an Integer where Bit0 correspond with Port0 of sys14/15, Bit31 correspond with Port0 of sys18/19
            ' Bit -> Bit-Value: Port-io-configuration
            '       0         : inputs
            '       1         : output
            Try
                Dim values() As Integer = New Integer() {configuration}
                alreviaSystem.Datas(Datas.Konfiguration).SetAsInteger(DataKonfiguration.D32ConfDio, values.Length, values)
            Catch ex As AlreViaSystemException
                Me.AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub

        Friend Sub SetExtDioIOConfiguration(ByVal configuration As Integer)
            ' IOConfiguration is an Integer where Bit0 correspond with Port0 of ext14/15, Bit31 correspond with Port0 of ext18/19
            ' Bit -> Bit-Value: Port-io-configuration
            '       0         : inputs
            '       1         : output
            Try
                Dim values() As Integer = New Integer() {configuration}
                alreviaSystem.Datas(Datas.Konfiguration).SetAsInteger(DataKonfiguration.D32ExtConfDio, values.Length, values)
            Catch ex As AlreViaSystemException
                Me.AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub

        Friend Sub SetDioOutput(ByVal BitValues As Integer)
            Try
                Dim values() As Integer = New Integer() {BitValues}
                alreviaSystem.Datas(Datas.Output).SetAsInteger(DataOutput.Dout, values.Length, values)
            Catch ex As AlreViaSystemException
                Me.AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub

        Friend Sub SetDioExtOutput(ByVal BitValues As Integer)
            Try
                Dim values() As Integer = New Integer() {BitValues}
                alreviaSystem.Datas(Datas.Output).SetAsInteger(DataOutput.DoutExt, values.Length, values)
            Catch ex As AlreViaSystemException
                Me.AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub

#Region "Calibration Events"
        Friend Sub CalibrationJobEventHandler(ByVal sender As Object, ByVal e As CalibrationJobEventArgs)
            Try
                With e.CalibrationData
                    Select Case .Job
                        Case CalibrationJob.GetCalibrationCoreData
                            .CalibrationCoreData.AlreViaSystemType = Me.AlreViaSystemTypeAktuell
                            .CalibrationCoreData.SerialNumber = Me.SerialNumber
                            .CalibrationCoreData.Data = Me.alreviaSystem.Datas(Datas.KalEeprom).GetAsInteger(FirstArrayIndex.Zero)
                        Case CalibrationJob.SetCalibrationCoreData
                            .CalibrationCoreData.ValidateData(Me.AlreViaSystemTypeAktuell, Me.SerialNumber)
                            If .CalibrationCoreData.DataValid Then
                                ' When validation against the current type and serial number
                                ' fails, nothing is written and no error is raised.
                                Me.alreviaSystem.Datas(Datas.KalEeprom).SetAsInteger(.CalibrationCoreData.Data, 0)
                            End If
                        Case CalibrationJob.GetState
                            .State = CType(Me.alreviaSystem.Pars(Pars.CalState).Value, CalibrationState)
                        Case CalibrationJob.SetAdcNumber
                            Me.alreviaSystem.Pars(Pars.CalAdcNumber).Value = .AdcNumber
                        Case CalibrationJob.SetDacChannel
                            Me.alreviaSystem.Pars(Pars.CalChannel).Value = .DacChannel
                        Case CalibrationJob.SetGain
                            Me.alreviaSystem.Pars(Pars.CalGain).Value = .GainInDigits
                        Case CalibrationJob.SetOffset
                            Me.alreviaSystem.Pars(Pars.CalOffset).Value = .OffsetInDigits
                        Case CalibrationJob.SetMode
                            Me.alreviaSystem.Pars(Pars.CalMode).Value = .Mode
                        Case CalibrationJob.SetState
                            Me.alreviaSystem.Pars(Pars.CalState).Value = .State
                        Case CalibrationJob.SetUInDigit
                            Me.alreviaSystem.Pars(Pars.CalUInDigits).Value = CType(.UserInputInDigits, Integer)
                        Case CalibrationJob.SetUInVolt
                            Me.alreviaSystem.FPars(FPars.UInVoltVonGui).Value = CType(.UserInputInVolts, Single)
                        Case CalibrationJob.GetValues
                            .Values = Me.alreviaSystem.Datas(Datas.KalMesswerte).GetAsInteger()
                    End Select
                End With
            Catch ex As AlreViaSystemException
                ' for exception coming from one channel only
                AlreViaExceptionLogEintrag(ex)
                RaiseEvent AlreViaControllerException(ex)
            End Try
        End Sub
#End Region

        ''' <summary>
        ''' An unknown or unlisted type reports 1 channel.
        ''' </summary>
        Friend Function GetAinNumberOfChannels() As Integer
            Select Case Me.AlreViaSystemTypeAktuell
                Case AlreViaSystemType.Light16RevA, AlreViaSystemType.Light16RevB
                    Return 8
                Case AlreViaSystemType.GoldRevA, AlreViaSystemType.GoldRevB, AlreViaSystemType.GoldII
                    Return 16
                Case AlreViaSystemType.XA20RevA
                    Return 8
                Case Else
                    Return 1
            End Select
        End Function

#Region "Verwaltung der in ADtest verwendbaren <Erweiterung>en"
        Private _erweiterungen As ObjectModel.Collection(Of Erweiterung)
        Friend Property Erweiterungen() As ObjectModel.Collection(Of Erweiterung)
            Get
                Return Me._erweiterungen
            End Get
            Private Set(ByVal value As ObjectModel.Collection(Of Erweiterung))
                Me._erweiterungen = value
            End Set
        End Property
        Private Sub ErweiterungenInit()
            ' GetManifestResourceStream returns Nothing when no resource has this exact name.
            Me.Erweiterungen = New ObjectModel.Collection(Of Erweiterung)()

            ' Erweiterungsinfos aus Resource holen
            Dim manifestResource As IO.Stream = [GetType]().Assembly.GetManifestResourceStream("AlreVia.ADtest.Erweiterungen.xml")
            Erweiterung.CollectionFuellen(Me.Erweiterungen, manifestResource)
        End Sub
#End Region
        Private _serialNumber As String = ""
        Friend Property SerialNumber() As String
            Get
                Return Me._serialNumber
            End Get
            Private Set(ByVal value As String)
                Me._serialNumber = value
            End Set
        End Property
        ''' <summary>
        ''' Only GoldII and XA20RevA provide a serial number array; all other types return "".
        ''' </summary>
        Private Function GetAlreViaSerialNumber() As String
            Select Case Me.AlreViaSystemTypeAktuell
                Case AlreViaSystemType.GoldII, AlreViaSystemType.XA20RevA
                    Return alreviaSystem.Datas(Datas.SerialNumber).GetAsString()
                Case Else
                    Return ""
            End Select
        End Function

        ' kapselt, ob bereits eine Seriennummer des ADwinsystems ausgelesen wurde
        Friend Function SerialNumberAvailable() As Boolean
            ' False for every type except GoldII and XA20RevA, because GetAlreViaSerialNumber
            ' returns "" for them.
            Return Not IsNothing(Me.SerialNumber) AndAlso Me.SerialNumber <> ""
        End Function

        Private Shared Sub AlreViaExceptionLogEintrag(ByVal ex As AlreVia.Driver.AlreViaSystemException)
            EintragInsErrorLog(ex.ToString, "AlreVia")
        End Sub

        Friend Shared Sub EintragInsErrorLog(ByVal typ As String, ByVal beschreibung As String)
            If My.Settings.LogErrors Then
                ' Entries are appended to a file under the common application data folder;
                ' WriteAllText creates it if it does not exist. Nothing is written when the
                ' LogErrors setting is off.
                Dim errorFile As String = Application.CommonAppDataPath + "\ADtest.Error.log"
                Dim eintrag As String = vbNewLine
                eintrag = eintrag + "Datum: " & Now & vbNewLine
                eintrag = eintrag + "Typ: " + typ + vbNewLine & vbNewLine
                eintrag = eintrag + beschreibung + vbNewLine
                eintrag = eintrag + "----------------------------------------------" + vbNewLine & vbNewLine
                My.Computer.FileSystem.WriteAllText(errorFile, eintrag, True)
            End If
        End Sub

        Private Overloads Shared Function GetProcessorType(ByVal systemTyp As AlreViaSystemType) As Driver.ProcessorType
            Dim proc As Driver.ProcessorType
            Select Case systemTyp
                Case AlreViaSystemType.GoldII
                    proc = Driver.ProcessorType.T11
                Case AlreViaSystemType.GoldRevB, AlreViaSystemType.Light16RevB
                    proc = Driver.ProcessorType.T9
                Case AlreViaSystemType.XA20RevA
                    proc = Driver.ProcessorType.T12_1
                Case Else
                    proc = Driver.ProcessorType.T2
            End Select

            Return proc
        End Function

        Friend Shared Function AlreviaRestrictedModeEnabled() As Boolean
            ' Check whether measures to ensure that GoldIITracing don't harm Alrevia have to be done
            'HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Felix -> DWORT Word (1 -> restricted, 0 or none -> unrestricted
            '          -> String 

            Dim result As Boolean = False
            Dim felixRegKey As RegistryKey = Registry.LocalMachine.OpenSubKey("ySYSTEM\CurrentControlSet\Services\Felix")
            If Not IsNothing(felixRegKey) Then
                Try
                    Dim regValue As Object = felixRegKey.GetValue("Word", Nothing)
                    ' True whenever the value exists and its string form is not empty. A missing
                    ' key or value gives False.
                    result = (Not IsNothing(regValue)) AndAlso System.Convert.ToString(regValue, Globalization.CultureInfo.CurrentCulture) <> ""
                Finally
                    ' Closes the key in Finally, so it is released even when GetValue throws.
                    felixRegKey.Close()
                End Try
            End If

            Return result
        End Function

        ''' <summary>
        ''' Returns the exception instead of throwing it, so the caller decides whether to throw.
        ''' The value must be convertible to Integer for the message.
        ''' </summary>
        Friend Shared Function CheckEnum(ByVal enumType As Type, ByVal value As Object, ByVal argumentName As String) As Exception
            If [Enum].IsDefined(enumType, value) Then
                Return Nothing
            Else
                Return New InvalidEnumArgumentException(argumentName, CType(value, Integer), enumType)
            End If
        End Function

#Region "States der Applikation"
        Private aktuellerZustand As Zustand
        Private Sub ZustandInit()
            Me.aktuellerZustand = Zustand.Anwendungsstart
        End Sub
#End Region

#Region "Zustandsabfrage und -setzung in ADwinsystem"
        Private Function GetZustandAlreVia() As ZustandAlrevia
            ' A Par 1 value outside ZustandAlrevia throws InvalidEnumArgumentException. That is not
            ' an AlreViaSystemException, so the Catch in the tick handler does not take it.
            Dim zustandVomAlreVia As ZustandAlrevia = CType(Me.alreviaSystem.Pars(Pars.ZustandAlreVia).Value, ZustandAlrevia)

            Dim check As Exception = CheckEnum(GetType(ZustandAlrevia), zustandVomAlreVia, "Zustand auf AlreVia-System")
            If Not check Is Nothing Then
                Throw check
            End If

            Return zustandVomAlreVia
        End Function

        Private Sub SetZustandAlreVia(ByVal neuerZustand As ZustandAlrevia)
            Dim check As Exception = CheckEnum(GetType(ZustandAlrevia), neuerZustand, "zustandAlreVia")
            If Not check Is Nothing Then
                Throw check
            End If

            Me.alreviaSystem.Pars(Pars.ZustandAlreVia).Value = neuerZustand
        End Sub
#End Region

#Region "Der Typ des zu behandelnden ADwins"
        Private _AlreViaSystemTypeAktuell As AlreViaSystemType
        Private Sub AlreViaSystemTypeInit()
            Me._AlreViaSystemTypeAktuell = AlreViaSystemType.Unbekannt
        End Sub
        Friend Property AlreViaSystemTypeAktuell() As AlreViaSystemType
            Get
                Return Me._AlreViaSystemTypeAktuell
            End Get
            Private Set(ByVal value As AlreViaSystemType)
                Me._AlreViaSystemTypeAktuell = value
            End Set
        End Property
#End Region
        '----- private Felder -----------------------------------------------------------------------------------------
#Region "Zugriff auf AlreVia-System"
        Private alreviaSystem As Driver.AlreViaSystem

        Private Sub AlreViaSystemErzeugen()
            Me.alreviaSystem = New Driver.AlreViaSystem()
        End Sub

        Friend Sub AktuellesAlreViaSystemBooten(ByVal exceptionWerfenWennEineAuftritt As Boolean)
            Try
                ' With an unknown type there is nothing to boot, so the call does nothing.
                If Not Me.AlreViaSystemTypeAktuell = AlreViaSystemType.Unbekannt Then
                    Me.alreviaSystem.Boot(GetProcessorType(Me.AlreViaSystemTypeAktuell))
                End If
            Catch ex As AlreViaSystemException
                AlreViaExceptionLogEintrag(ex)
                If exceptionWerfenWennEineAuftritt Then
                    Throw
                End If
            End Try
        End Sub
#End Region

        '----- IDisposable -----------------------------------------------------------------------------------------
#Region " IDisposable Support "
        Private disposedValue As Boolean     ' Feststellen redundanter Aufrufe

        Protected Overloads Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    Me.alreviaSystem.Dispose()
                End If
            End If
            ' Set even when disposing is False, so every later call returns without touching
            ' alreviaSystem.
            Me.disposedValue = True
        End Sub

        ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode oben in die Overloads-Methode Dispose(ByVal disposing As Boolean) ein.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
