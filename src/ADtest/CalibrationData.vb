Imports AlreVia.ADtest

Namespace ADtest
''' <summary>
''' Analog In and Out Calibration Information
''' </summary>
Public Class CalibrationData

#Region "Const Fields"
    ' The Datasheet says that: Offset: >=20mV  <=40mV 
    ' this means actually that CalOut should be from 62536 to 69536.
    Private Const AdcGainOutputMaxInDigits As Double = 69536 '20,04V
    ''' <summary>
    ''' Both gain limits sit 3000 digits either side of 65536, the value CalculateAdcGainMaxMin
    ''' yields when the entered and measured voltages agree.
    ''' </summary>
    Private Const AdcGainOutputMinInDigits As Double = 62536 'PgaGain = 1: 19,96V
    ' Except no offset is specified in the datasheet, so we have acceptance valued here.
    Private Const AdcOffsetOutputMaxInDigits As Double = 3000
    ''' <summary>
    ''' AdcOffsetOk accepts offsets from -3000 to 3000 digits, both ends included.
    ''' </summary>
    Private Const AdcOffsetOutputMinInDigits As Double = -3000
#End Region

#Region "Constructors"
    Public Sub New()
        ' Created here so CalibrationCoreData is not Nothing unless a caller assigns Nothing.
        _calibrationCoreData = New CalibrationCoreData()
    End Sub
#End Region

#Region "Fields"

    Private _state As CalibrationState

    ''' <summary>
    ''' gets or sets a CalibrationMode for the Calibration Data
    ''' </summary>
    Private _mode As CalibrationMode
    ''' <summary>
    ''' gets or sets the Channel for DacCalibration
    ''' </summary>
    Private _dacChannel As Integer
    ''' <summary>
    ''' gets or sets Offset for Dac calibration
    ''' </summary>
    Private _offsetInDigits As Integer
    ''' <summary>
    ''' gets or sets Gain for Dac calibration
    ''' </summary>
    Private _gainInDigits As Integer
    ''' <summary>
    ''' gets or sets the input of the user parameter.
    ''' </summary>
    Private _userInputInDigits As Double
    ''' <summary>
    ''' gets or sets the input of the user parameter in Volts
    ''' </summary>
    Private _userInputInVolt As Double

    Private _job As CalibrationJob
    ''' <summary>
    ''' stores the number of the adc for multichannel calibration
    ''' </summary>
    Private _adcNumber As Integer
        ''' <summary>
        ''' stores the number of Dac's for multichannel calibration
        ''' </summary>
        Private _numberOfDacs As Integer
        ''' <summary>
        ''' stores the number of Adc's for multichannel calibration
        ''' </summary>
        Private _numberOfAdcs As Integer

    '''<summary>
    ''' Store the Analog Values for Adc Calibration
    ''' </summary>
        Private _values() As Integer

        ''' <summary>
        ''' gets or sets PgaGain
        ''' </summary>
        Private _pgaGain As Integer

        Private _calibrationCoreData As CalibrationCoreData
#End Region

#Region "Properties"

        ''' <summary>
        ''' Gets or sets the current calibration state.
        ''' </summary>
        Friend Property State() As CalibrationState
      Get
        Return _state
      End Get
      Set(ByVal value As CalibrationState)
        _state = value
      End Set
    End Property

        ''' <summary>
        ''' gets or sets a CalibrationMode for the Calibration Data
        ''' </summary>
        Friend Property Mode() As CalibrationMode
            Get
                Return _mode
            End Get
            Set(ByVal value As CalibrationMode)
                _mode = value
            End Set
        End Property

        ''' <summary>
        ''' gets or sets the Channel for DacCalibration
        ''' </summary>
        Friend Property DacChannel() As Integer
            Get
                Return _dacChannel
            End Get
            Set(ByVal value As Integer)
                _dacChannel = value
            End Set
        End Property

    ''' <summary>
    ''' gets or sets Offset for Dac calibration
    ''' </summary>
    Friend Property OffsetInDigits() As Integer
      Get
        Return _offsetInDigits
      End Get
      Private Set(ByVal value As Integer)
        _offsetInDigits = value
      End Set
    End Property

    ''' <summary>
    ''' gets or sets Gain for Dac calibration
    ''' </summary>
    Friend Property GainInDigits() As Integer
      Get
        Return _gainInDigits
      End Get
      Private Set(ByVal value As Integer)
        _gainInDigits = value
      End Set
    End Property

        ''' <summary>
        ''' gets or sets the input of the user parameter.
        ''' </summary>
        Friend Property UserInputInDigits() As Double
            Get
                Return _userInputInDigits
            End Get
            Set(ByVal value As Double)
                _userInputInDigits = value
            End Set
        End Property

        ''' <summary>
        ''' gets or sets the input of the user parameter in Volts
        ''' </summary>
        Friend Property UserInputInVolts() As Double
            Get
                Return _userInputInVolt
            End Get
            Set(ByVal value As Double)
                _userInputInVolt = value
            End Set
        End Property

        Friend Property Job() As CalibrationJob
            Get
                Return _job
            End Get
            Set(ByVal value As CalibrationJob)
                _job = value
            End Set
        End Property

        ''' <summary>
        ''' gets or sets PgaGain
        ''' </summary>
    Friend Property PgaGain() As Integer
      Get
        Return _pgaGain
      End Get
      Set(ByVal value As Integer)
        _pgaGain = value
      End Set
    End Property

        ''' <summary>
        ''' gets or sets the number the adc
        ''' </summary>
        Friend Property AdcNumber() As Integer
            Get
                Return _adcNumber
            End Get
            Set(ByVal value As Integer)
                _adcNumber = value
            End Set
        End Property

        ''' <summary>
        ''' gets or sets the number of Dac's
        ''' </summary>
        Friend Property NumberOfDacs() As Integer
            Get
                Return _numberOfDacs
            End Get
            Set(ByVal value As Integer)
                ' Out-of-range counts are clamped to 2..8 rather than rejected, so 0 becomes 2 and
                ' 12 becomes 8.
                If value < 2 Then
                    _numberOfDacs = 2
                ElseIf value > 8 Then
                    _numberOfDacs = 8
                Else
                    _numberOfDacs = value
                End If
            End Set
        End Property

            ''' <summary>
            ''' gets or sets the number of Adc's
            ''' </summary>
            Friend Property NumberOfAdcs() As Integer
                Get
                    Return _numberOfAdcs
                End Get
                Set(ByVal value As Integer)
                    ' Same 2..8 clamping as NumberOfDacs.
                    If value < 2 Then
                        _numberOfAdcs = 2
                    ElseIf value > 8 Then
                        _numberOfAdcs = 8
                    Else
                        _numberOfAdcs = value
                    End If
                End Set
            End Property


            ''' <summary>
            ''' Stores the Values of an Analog Input
            ''' </summary>
             Friend Property Values() As Integer()
                Get
                Return _values
                End Get
                Set(ByVal value As Integer())
                _values = value
                End Set
             End Property

    Friend Property CalibrationCoreData() As CalibrationCoreData
      Get
        Return _calibrationCoreData
      End Get
      Set(ByVal value As CalibrationCoreData)
        _calibrationCoreData = value
      End Set
    End Property
#End Region 'Properties

#Region "Methods"
#Region "Dac"
    ''' <summary>
    ''' Calculates the offset in Digits for the DacGain Calibration
    ''' </summary>
    ''' <param name="uInVolt"></param>
    ''' <remarks></remarks>
    Friend Sub CalculateDacOffsetInDigits(ByVal uInVolt As Double)
            ' 15 bit = Resolution - 1 ist wegen bipolar Spannungsbereich, PgaGain = 1 
        OffsetInDigits = 32768 - Convert.ToInt32(Tools.VoltToDigit(uInVolt, 16, 1))
    End Sub

    ''' <summary>
    ''' gainMax and gainMin are shared by the Dac and Adc paths, so the most recent
    ''' Calculate*GainMax/Min call wins. Both must be set before averaging; a value left at 0 halves
    ''' the result, e.g. 66000 and 0 give 33000.
    ''' </summary>
    Private gainMax As Double
    Friend Sub CalculateDacGainMax(ByVal ratedValueInVolt As Double, ByVal userInputInVolt As Double)
        ' A zero reading would make the ratio infinite and the later Convert.ToInt32 overflow.
        ' Instead the previous gainMax is kept.
        If userInputInVolt <> 0 Then
            gainMax = CalculateDacGainMaxMin(ratedValueInVolt, userInputInVolt)
        End If
    End Sub

    Private gainMin As Double
    Friend Sub CalculateDacGainMin(ByVal ratedValueInVolt As Double, ByVal userInputInVolt As Double)
        ' Zero is skipped for the same reason as in CalculateDacGainMax, and the previous gainMin
        ' is kept.
        If userInputInVolt <> 0 Then
            gainMin = CalculateDacGainMaxMin(ratedValueInVolt, userInputInVolt)
        End If
    End Sub

    Private Shared Function CalculateDacGainMaxMin(ByVal ratedValueInVolt As Double, ByVal userInputInVolt As Double) As Double
        ' Full-scale code scaled by the ratio of rated to measured voltage. For example, rated 10
        ' V and measured 9.9 V give 32767 * 10 / 9.9 ≈ 33098.
        Return 32767 * ratedValueInVolt / userInputInVolt
    End Function

    Friend Sub CalculateDacGainInDigits()
        ' Convert.ToInt32 rounds a .5 midpoint to the even integer, so 33000.5 gives 33000.
        GainInDigits = Convert.ToInt32((gainMax + gainMin) / 2)
    End Sub
#End Region 'Dac

#Region "Adc"
    ''' <summary>
    ''' Offset is the expected digits minus the sample mean. With no samples the mean is 0, so the
    ''' offset equals UserInputInDigits.
    ''' </summary>
    Friend Sub CalculateAdcOffset()
            'get average/mean for a reliable value
            OffsetInDigits = CInt(Me.UserInputInDigits - Me.CalculateValuesAverage())
        End Sub

    Friend Function AdcOffsetOk() As Boolean
        ' CheckLimits takes max before min. The check uses the stored integer offset.
        Return Tools.CheckLimits(Of Double)(OffsetInDigits, AdcOffsetOutputMaxInDigits, AdcOffsetOutputMinInDigits)
    End Function

    Friend Sub CalculateAdcGainMax(ByVal SystemType As AlreViaSystemType)
        gainMax = Me.CalculateAdcGainMaxMin(SystemType)
    End Sub

    Friend Sub CalculateAdcGainMin(ByVal SystemType As AlreViaSystemType)
        gainMin = Me.CalculateAdcGainMaxMin(SystemType)
    End Sub

        ''' <summary>
        ''' Only GoldII and XA20RevA are computed. Any other system type returns 0, which fails
        ''' AdcGainMinOk and AdcGainMaxOk. PgaGain must be set first, because DigitToVolt divides by
        ''' it.
        ''' </summary>
        Friend Function CalculateAdcGainMaxMin(ByVal SystemType As AlreViaSystemType) As Double
            Dim gainMaxMin As Double
            Select Case SystemType
                Case AlreViaSystemType.GoldII, AlreViaSystemType.XA20RevA
                    ' Example: an 18-bit mean of 248000 with PgaGain 1 is about 8.921 V. With 9 V
                    ' entered, this gives 9 / 8.921 * 65536 ≈ 66117.
                    gainMaxMin = (Me.UserInputInVolts / Tools.DigitToVolt(CalculateValuesAverage(), 18, PgaGain)) * 65536
            End Select
            Return gainMaxMin
        End Function

    ''' <summary>
    ''' Needs both CalculateAdcGainMax and CalculateAdcGainMin to have run first. CInt also rounds
    ''' midpoints to even.
    ''' </summary>
    Friend Sub CalculateAdcGain()
      'get average/mean for a reliable value
      GainInDigits = CInt((gainMax + gainMin) / 2)
    End Sub

    Friend Function AdcGainMinOk() As Boolean
      ' Checks the raw gainMin, not the averaged GainInDigits.
      Return Tools.CheckLimits(Of Double)(gainMin, AdcGainOutputMaxInDigits, AdcGainOutputMinInDigits)
    End Function

        Friend Function AdcGainMaxOk() As Boolean
            Return Tools.CheckLimits(Of Double)(gainMax, AdcGainOutputMaxInDigits, AdcGainOutputMinInDigits)
        End Function
#End Region 'Adc

        ''' <summary>
        ''' Calculates the average for Analog In
        ''' </summary>
        Friend Function CalculateValuesAverage() As Double
            Dim average As Double = 0
            Dim sum As Double = 0

            ' Nothing or an empty array yields 0 instead of throwing.
            If IsNothing(Values) OrElse Values.Length <= 0 Then
                Return average
            End If

            For Each value As Integer In Values
                ' Summing into a Double keeps many large Int32 samples from overflowing.
                sum += value
            Next
            average = sum / Values.Length
            Return average
        End Function

#End Region 'Methods

    End Class
End Namespace
