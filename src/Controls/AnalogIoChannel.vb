Imports System.Globalization

Namespace Controls
''' <summary>
''' One analog channel: channel number, voltage and digits. An output channel takes a voltage typed
''' by the user and raises ValueHasChanged with the new digits.
''' </summary>
Public Class AnalogIoChannel

    Public Enum AioDataDirection
        Input
        Output
    End Enum

    Public Enum AioSymmetry
        Bipolar
    End Enum

    Private _channelNumber As Integer
    Private _dataDirection As AioDataDirection = AioDataDirection.Input
    Private _valueInDigits As Integer
    Private _pgaGain As Integer = 1
    Private _resolutionInBit As Integer = 16
    Private _resolutionInBitToDisplay As Integer = 16
    Private _numberOfDecimalPlaces As Integer = 5
    Private _voltageDivider As Double = 1
    Private _voltageRange As Double = 10

    Public Event ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        InitializeComponent()
        DataDirection = AioDataDirection.Input
    End Sub

#Region "Properties"
    Public Property OrdinalNumber As Integer
    Public Property Symmetry As AioSymmetry = AioSymmetry.Bipolar
    ''' <summary>
    ''' True: only a new value redraws the view; changes of gain, resolution and range show with
    ''' the next value.
    ''' </summary>
    Public Property UpdateViewBySetValueOnly As Boolean

    Public Property ChannelNumber() As Integer
        Get
            Return _channelNumber
        End Get
        Set(ByVal value As Integer)
            _channelNumber = value
            KanalLabel.Text = value.ToString(CultureInfo.CurrentCulture)
        End Set
    End Property

    Public Property DataDirection() As AioDataDirection
        Get
            Return _dataDirection
        End Get
        Set(ByVal value As AioDataDirection)
            _dataDirection = value
            ' Same colours as the value box of Dio8: teal and read-only for input.
            With SpannungTextBox
                .ReadOnly = (value = AioDataDirection.Input)
                .TabStop = (value = AioDataDirection.Output)
                .BackColor = If(value = AioDataDirection.Input, Color.Teal, Color.White)
                .ForeColor = If(value = AioDataDirection.Input, Color.White, Color.Black)
            End With
        End Set
    End Property

    Public Property ValueInDigits() As Integer
        Get
            Return _valueInDigits
        End Get
        Set(ByVal value As Integer)
            _valueInDigits = value
            AnsichtAktualisieren()
        End Set
    End Property

    Public Property PgaGain() As Integer
        Get
            Return _pgaGain
        End Get
        Set(ByVal value As Integer)
            If Not CheckPgaGain(value) Then Throw New ArgumentOutOfRangeException("value")
            _pgaGain = value
            EinstellungGeaendert()
        End Set
    End Property

    Public Property ResolutionInBit() As Integer
        Get
            Return _resolutionInBit
        End Get
        Set(ByVal value As Integer)
            If Not CheckResolutionInBit(value) Then Throw New ArgumentOutOfRangeException("value")
            _resolutionInBit = value
            EinstellungGeaendert()
        End Set
    End Property

    Public Property ResolutionInBitToDisplay() As Integer
        Get
            Return _resolutionInBitToDisplay
        End Get
        Set(ByVal value As Integer)
            If Not CheckResolutionInBit(value) Then Throw New ArgumentOutOfRangeException("value")
            _resolutionInBitToDisplay = value
            EinstellungGeaendert()
        End Set
    End Property

    Public Property NumberOfDecimalPlaces() As Integer
        Get
            Return _numberOfDecimalPlaces
        End Get
        Set(ByVal value As Integer)
            If Not CheckNumberOfDecimalPlaces(value) Then Throw New ArgumentOutOfRangeException("value")
            _numberOfDecimalPlaces = value
            EinstellungGeaendert()
        End Set
    End Property

    ''' <summary>
    ''' Factor between the converter's voltage and the voltage at the terminal.
    ''' </summary>
    Public Property VoltageDivider() As Double
        Get
            Return _voltageDivider
        End Get
        Set(ByVal value As Double)
            _voltageDivider = value
            EinstellungGeaendert()
        End Set
    End Property

    ''' <summary>
    ''' Bipolar range: the digits span -VoltageRange..+VoltageRange at gain 1.
    ''' </summary>
    Public Property VoltageRange() As Double
        Get
            Return _voltageRange
        End Get
        Set(ByVal value As Double)
            _voltageRange = value
            EinstellungGeaendert()
        End Set
    End Property

    ''' <summary>
    ''' Example: 16 bit, 49152 digits, range 10 V, gain 1 gives 5 V; gain 2 gives 2.5 V.
    ''' </summary>
    Public ReadOnly Property Voltage() As Double
        Get
            Return ((_valueInDigits / 2 ^ _resolutionInBit) * 2 - 1) * _voltageRange / _pgaGain * _voltageDivider
        End Get
    End Property
#End Region

#Region "Internals"
    ''' <summary>
    ''' Inverse of Voltage, rounded and clamped to 0..2^resolution-1.
    ''' </summary>
    Private Function VoltageToDigits(ByVal voltage As Double) As Integer
        Dim digits As Double = Math.Round((voltage / _voltageDivider * _pgaGain / _voltageRange + 1) / 2 * 2 ^ _resolutionInBit)
        Return CInt(Math.Max(0, Math.Min(2 ^ _resolutionInBit - 1, digits)))
    End Function

    Private Sub EinstellungGeaendert()
        If Not UpdateViewBySetValueOnly Then AnsichtAktualisieren()
    End Sub

    Private Sub AnsichtAktualisieren()
        SpannungTextBox.Text = Voltage.ToString("F" & _numberOfDecimalPlaces.ToString(CultureInfo.InvariantCulture), CultureInfo.CurrentCulture)
        ' The digits are shown in the display resolution, e.g. 16-bit 49152 as 12-bit 3072.
        Dim shift As Integer = _resolutionInBit - _resolutionInBitToDisplay
        DigitsLabel.Text = If(shift >= 0, _valueInDigits >> shift, _valueInDigits << -shift).ToString(CultureInfo.CurrentCulture)
    End Sub

    Private Sub SpannungTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SpannungTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then SpannungUebernehmen()
    End Sub

    Private Sub SpannungTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SpannungTextBox.Validating
        SpannungUebernehmen()
    End Sub

    ''' <summary>
    ''' Takes the typed voltage on an output channel; text that is no number restores the view.
    ''' </summary>
    Private Sub SpannungUebernehmen()
        If _dataDirection <> AioDataDirection.Output Then Return
        Dim volt As Double
        If Double.TryParse(SpannungTextBox.Text, NumberStyles.Float, CultureInfo.CurrentCulture, volt) Then
            ValueInDigits = VoltageToDigits(volt)
            RaiseEvent ValueHasChanged(Me, New EventArgs)
        Else
            AnsichtAktualisieren()
        End If
    End Sub
#End Region

End Class
End Namespace
