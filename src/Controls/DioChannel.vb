Imports System.Globalization

Namespace Controls
''' <summary>
''' One digital channel: caption, LED for the input, switch for the output and an optional
''' IOButton, from top to bottom. A click on the switch of an output channel toggles OutputValue
''' and raises ValueHasChanged.
''' </summary>
Public Class DioChannel

    ''' <summary>
    ''' OnPaint draws only the LED for Input, only the switch for Output, and both for
    ''' InputAndOutput.
    ''' </summary>
    Public Enum DioMode
        Input
        Output
        InputAndOutput
    End Enum

    ''' <summary>
    ''' The caption band is reserved even when ShowCaption is False, since the LED and the switch
    ''' always start below it.
    ''' </summary>
    Private Const CaptionHeight As Integer = 13
    ''' <summary>
    ''' The LED is drawn LedHeight - 1 pixels wide and high.
    ''' </summary>
    Private Const LedHeight As Integer = 11

    Private _channelNumber As Integer
    Private _channelNumberOffsetForCaption As Integer
    Private _inputValue As Boolean
    Private _outputValue As Boolean
    Private _mode As DioMode = DioMode.InputAndOutput
    Private _showCaption As Boolean = True

    Public Event ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event DataDirectionHasChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' ResizeRedraw is needed because every painted rectangle is computed from Width and Height.
    ''' Double buffering keeps repeated Invalidate calls from flickering.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' A plain stored value; the switch reacts only while it is Output.
    ''' </summary>
    Public Property DataDirection As IOButton.DioDataDirection = IOButton.DioDataDirection.Input

    ''' <summary>
    ''' Bit position of the channel.
    ''' </summary>
    Public Property ChannelNumber() As Integer
        Get
            Return _channelNumber
        End Get
        Set(ByVal value As Integer)
            _channelNumber = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Added to ChannelNumber for the caption only.
    ''' </summary>
    Public Property ChannelNumberOffsetForCaption() As Integer
        Get
            Return _channelNumberOffsetForCaption
        End Get
        Set(ByVal value As Integer)
            _channelNumberOffsetForCaption = value
            Invalidate()
        End Set
    End Property

    Public Property InputValue() As Boolean
        Get
            Return _inputValue
        End Get
        Set(ByVal value As Boolean)
            ' Repaints only on a real change, so polling the same value again causes no redraw.
            If _inputValue <> value Then
                _inputValue = value
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting this from code repaints but does not raise ValueHasChanged. Only a click on the
    ''' switch raises it.
    ''' </summary>
    Public Property OutputValue() As Boolean
        Get
            Return _outputValue
        End Get
        Set(ByVal value As Boolean)
            If _outputValue <> value Then
                _outputValue = value
                Invalidate()
            End If
        End Set
    End Property

    Public Property Mode() As DioMode
        Get
            Return _mode
        End Get
        Set(ByVal value As DioMode)
            ' The Mode decides whether the switch starts below the LED, so a change moves the
            ' switch.
            _mode = value
            Invalidate()
        End Set
    End Property

    Public Property ShowCaption() As Boolean
        Get
            Return _showCaption
        End Get
        Set(ByVal value As Boolean)
            _showCaption = value
            Invalidate()
        End Set
    End Property

    Public Property ShowIOButton() As Boolean
        Get
            Return RichtungIOButton.Visible
        End Get
        Set(ByVal value As Boolean)
            ' The IOButton's height is taken off the switch's bottom while it is visible.
            RichtungIOButton.Visible = value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Internals"
    ''' <summary>
    ''' Example: Height 60, Mode InputAndOutput, IOButton visible and 20 high give top 24 and bottom
    ''' 40, so the rectangle is (1, 25, Width - 3, 14). Max keeps the height at 0 when the control
    ''' is too short.
    ''' </summary>
    Private ReadOnly Property SchalterBereich() As Rectangle
        Get
            Dim oben As Integer = CaptionHeight + If(_mode = DioMode.Output, 0, LedHeight)
            Dim unten As Integer = Height - If(RichtungIOButton.Visible, RichtungIOButton.Height, 0)
            Return New Rectangle(1, oben + 1, Width - 3, Math.Max(0, unten - oben - 2))
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        If _showCaption Then
            ' Example: channel 3 with offset 8 shows "11".
            TextRenderer.DrawText(g, (_channelNumber + _channelNumberOffsetForCaption).ToString(CultureInfo.CurrentCulture), Font,
                                  New Rectangle(0, 0, Width, CaptionHeight), ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.NoPadding)
        End If
        If _mode <> DioMode.Output Then
            ' Example: Width 20 gives x = (20 - 11 + 1) \ 2 = 5, which centres the 10-pixel LED.
            Dim led As New Rectangle((Width - LedHeight + 1) \ 2, CaptionHeight, LedHeight - 1, LedHeight - 1)
            g.FillEllipse(If(_inputValue, Brushes.LimeGreen, Brushes.DarkGreen), led)
            g.DrawEllipse(Pens.Black, led)
        End If
        If _mode <> DioMode.Input Then
            Dim schalter As Rectangle = SchalterBereich
            ' The face is white only while DataDirection is Output. Light gray marks a switch that
            ' ignores clicks.
            g.FillRectangle(If(DataDirection = IOButton.DioDataDirection.Output, Brushes.White, Brushes.LightGray), schalter)
            g.DrawRectangle(Pens.Black, schalter)
            ' The knob sits in the upper half when the output is on.
            Dim knopf As New Rectangle(schalter.X + 2, schalter.Y + If(_outputValue, 2, schalter.Height \ 2), schalter.Width - 3, schalter.Height \ 2 - 2)
            g.FillRectangle(If(_outputValue, Brushes.Red, Brushes.Gray), knopf)
        End If
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        ' The hit test uses the same SchalterBereich as OnPaint, so only a click on the drawn
        ' switch counts.
        If _mode <> DioMode.Input AndAlso DataDirection = IOButton.DioDataDirection.Output AndAlso SchalterBereich.Contains(e.Location) Then
            ' Going through the property repaints the knob before listeners get the event.
            OutputValue = Not _outputValue
            RaiseEvent ValueHasChanged(Me, New EventArgs)
        End If
    End Sub

    Private Sub RichtungIOButton_DataDirectionHasChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RichtungIOButton.DataDirectionHasChanged
        ' Mirrors the button's direction first, so the repaint and any handler of the forwarded
        ' event see the new DataDirection.
        DataDirection = RichtungIOButton.DataDirection
        Invalidate()
        RaiseEvent DataDirectionHasChanged(Me, New EventArgs)
    End Sub
#End Region

End Class
End Namespace
