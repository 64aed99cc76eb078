' A Windows Forms user control for one counter channel. The host pushes measured values in through
' the Set methods, which format them into read-only text boxes. It reads the channel configuration
' back as one bit field from Get_CntModeBits. Every change to a mode combo box or invert check box
' goes through ParamChange, which raises ParametersChanged and enables or greys out the
' real-frequency display. The Clear button is forwarded as ClearPushed.
Namespace Controls
Public Class Counter

    Private _CounterNumber As Integer = 1
    Private _DescriptionVisible As Boolean = False

    Public Sub New(ByVal CounterNumber As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CounterNumber = CounterNumber
        ' Moving each combo box to index 0 triggers ParamChange, which sets the real-frequency
        ' box's starting enabled state. No outside handler can be attached yet, so the
        ' ParametersChanged raised here reaches nobody.
        Me.CBCounterMode.SelectedIndex = 0
        Me.CBClearMode.SelectedIndex = 0
        Me.CBClrInput.SelectedIndex = 0
        Me.CBPwmInput.SelectedIndex = 0
        Me.CBPWMEdge.SelectedIndex = 0
        Me.GBDescription.Visible = Me.DescriptionVisible
        ' The control is never shrunk below the channel group box.
        Me.MinimumSize = Me.GBCounter.Size
    End Sub

    Public Sub New()
        Me.New(1)
    End Sub

    Private Sub DisableResize()
        Me.MaximumSize = Size
        Me.MinimumSize = Size
    End Sub

    Public Event ParametersChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ClearPushed(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Property CounterNumber() As Integer
        Get
            Return _CounterNumber
        End Get
        Set(ByVal value As Integer)
            ' The group box caption is refreshed on every assignment, including the one from the
            ' constructor.
            _CounterNumber = value
            Me.GBCounter.Text = String.Format(Globalization.CultureInfo.CurrentCulture, "Channel #{0}", _CounterNumber)
        End Set
    End Property

    Public Property DescriptionVisible() As Boolean
        Get
            Return _DescriptionVisible
        End Get
        Set(ByVal value As Boolean)
            _DescriptionVisible = value
            GBDescription.Visible = value
        End Set
    End Property

    Public Sub SetCounterValue(ByVal Value As Integer)
        TBCntValue.Text = Value.ToString
    End Sub

    Public Sub SetPWMFreq_Hz(ByVal Freq_Hz As Single)
        TBPWMFreq.Text = GetFreqString(Freq_Hz)
    End Sub

    Public Sub SetRealFreq_Hz(ByVal Freq_Hz As Single)
        ' While the box is disabled it keeps its " - n.A. -" placeholder, so incoming values are
        ' dropped.
        If TBRealFreq.Enabled Then
            TBRealFreq.Text = GetFreqString(Freq_Hz)
        End If
    End Sub

    ''' <summary>
    ''' The unit is picked by magnitude, for example 0.5 gives "500.000 mHz", 2500 gives "2.500 kHz"
    ''' and 1500000 gives "1.500 MHz". Zero and negative values fall into the mHz branch. The
    ''' decimal separator follows the current culture.
    ''' </summary>
    Private Function GetFreqString(ByVal Freq_Hz As Single) As String
        Dim unit As String = "Hz"
        Dim value As Single = Freq_Hz
        If Freq_Hz < 1 Then
            value = Freq_Hz * 1000
            unit = "mHz"
        End If
        If Freq_Hz >= 1 Then
            value = Freq_Hz
            unit = "Hz"
            If Freq_Hz >= 1000 Then
                value = Freq_Hz / 1000
                unit = "kHz"
                If Freq_Hz >= 1000000 Then
                    value = Freq_Hz / 1000000
                    unit = "MHz"
                End If

            End If
        End If
        Return value.ToString("0.000") & " " & unit
    End Function

    Public Sub SetPWMDuty_Percent(ByVal percent As Single)
        TBPWMDuty.Text = percent.ToString("0.0") & " %"
    End Sub

    ''' <summary>
    ''' The bit layout is: bit 0 counter mode, bit 1 clear mode, bits 2 and 3 input inversion, bits
    ''' 4 and 5 clear input, bit 6 PWM edge, bits 7 and 8 PWM input. For example, counter mode index
    ''' 1 with clear input index 2 gives 1 Or 48 = 49. An index of -1 adds no bits.
    ''' </summary>
    Public Function Get_CntModeBits() As Integer
        Dim bits As Integer = 0

        If CBCounterMode.SelectedIndex = 1 Then bits = bits Or 1
        If CBClearMode.SelectedIndex = 1 Then bits = bits Or 2
        If CBInvertInputA.Checked Then bits = bits Or 4
        If CBInvertInputB.Checked Then bits = bits Or 8
        Select Case CBClrInput.SelectedIndex
            Case 1
                bits = bits Or 32
            Case 2
                bits = bits Or 48
            Case 0
                ' nothing
        End Select
        Select Case CBPwmInput.SelectedIndex
            Case 1
                bits = bits Or 128
            Case 2
                bits = bits Or 256
            Case 0
                ' nothing
        End Select
        If CBPWMEdge.SelectedIndex = 1 Then bits = bits Or 64

        Return bits
    End Function

    Private Sub ParamChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBCounterMode.SelectedIndexChanged, CBClearMode.SelectedIndexChanged, CBClrInput.SelectedIndexChanged, CBPwmInput.SelectedIndexChanged, CBInvertInputA.CheckedChanged, CBInvertInputB.CheckedChanged, CBPWMEdge.SelectedIndexChanged

        ' The event fires before the real-frequency box is updated below.
        RaiseEvent ParametersChanged(sender, e)

        ' A real frequency is shown only when both the counter mode and the PWM input are at index
        ' 0.
        If CBCounterMode.SelectedIndex = 0 And (CBPwmInput.SelectedIndex = 0) Then
            TBRealFreq.Enabled = True
            TBRealFreq.BackColor = Color.Teal
            TBRealFreq.ForeColor = Color.White
        Else
            TBRealFreq.Enabled = False
            TBRealFreq.BackColor = Color.LightGray
            TBRealFreq.ForeColor = Color.LightGray
            TBRealFreq.Text = " - n.A. -"
        End If
    End Sub

    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click

        ' The button is passed on as the sender.
        RaiseEvent ClearPushed(sender, e)
    End Sub
End Class
End Namespace
