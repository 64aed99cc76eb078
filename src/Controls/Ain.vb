' A user control that gathers the AnalogIoChannel controls inside GroupBox1 and presents them as
' one analog-input panel. Group-wide settings (resolution, display resolution, PGA gain, decimal
' places) are read from the first channel in the list and written to every channel. Per-channel
' values are addressed by a 1-based channel number. Changing the channel count or the multiplex
' mode goes through AnsichtAktualisieren, which renumbers and shows or hides the channels and
' resizes the control.
Namespace Controls
Public Class Ain

#Region "Initialization and Variables"
    ''' <summary>
    ''' Kept sorted by ChannelNumber between calls, so index channelNumber - 1 finds the matching
    ''' control in the indexer and in ValuesInDigits.
    ''' </summary>
    Private kanaele As New List(Of AnalogIoChannel)
    Public Sub New()
        ' Without an argument the control starts with the maximum of 16 channels.
        Me.New(16)
    End Sub
    Public Sub New(ByVal numberOfChannels As Integer)
        InitializeComponent()
        ' Kanalreferenzen aus der Gruppenbox auslesen
        For Each ctl As Object In GroupBox1.Controls
            ' Compares exact types, so only controls whose runtime type is AnalogIoChannel itself
            ' are collected.
            If ctl.GetType Is GetType(AnalogIoChannel) Then
                kanaele.Add(ctl)
            End If
        Next
        ' Kanaele Sortieren
        kanaele.Sort(New AioChannelNumberComparer)
        ' The field starts at 0, so a valid count differs and triggers the first layout. An
        ' out-of-range count is ignored and the count stays 0. The next line runs the layout
        ' again, because True differs from the Boolean default.
        Me.NumberOfChannels = numberOfChannels
        Me.ChannelMultiplex = True
        ' Assigning the first channel's own resolution only validates it; the value is unchanged,
        ' so no channel is written.
        Me.ResolutionInBit = kanaele.Item(0).ResolutionInBit
    End Sub
    Dim _numberOfChannels As Integer
    Dim _channelMultiplex As Boolean

    Public Const NumberOfChannelsMax As Integer = 16
    Public Const NumberOfChannelsMin As Integer = 1
#End Region

#Region "Properties to add"

    Property NumberOfChannels As Integer
        Get
            Return Me._numberOfChannels
        End Get
        Set(ByVal value As Integer)
            ' Unchanged or out-of-range counts are ignored without an exception, unlike the other
            ' setters, which throw.
            If Me._numberOfChannels <> value AndAlso KanalNummerCheck(value) Then
                Me._numberOfChannels = value
                AnsichtAktualisieren()
            End If
        End Set
    End Property
    Property ChannelMultiplex As Boolean
        Get
            Return Me._channelMultiplex
        End Get
        Set(ByVal value As Boolean)
            If Me._channelMultiplex <> value Then
                Me._channelMultiplex = value
                AnsichtAktualisieren()
            End If
        End Set
    End Property
    Property ResolutionInBit As Integer
        Get
            ' Reports the first channel only, which matches the others as long as the setter below
            ' is used.
            Return kanaele.Item(0).ResolutionInBit
        End Get
        Set(ByVal value As Integer)
            ' Validation happens before any channel is touched, so an invalid value leaves every
            ' channel unchanged.
            If Not AnalogIoChannel.CheckResolutionInBit(value) Then
                Throw New ArgumentOutOfRangeException
            ElseIf Me.kanaele.Item(0).ResolutionInBit <> value Then
                For Each kn As AnalogIoChannel In kanaele
                    kn.ResolutionInBit = value
                Next
            End If
        End Set
    End Property
    Property ResolutionInBitToDisplay As Integer
        Get
            Return kanaele.Item(0).ResolutionInBitToDisplay
        End Get
        Set(ByVal value As Integer)
            If Not AnalogIoChannel.CheckResolutionInBit(value) Then
                Throw New ArgumentOutOfRangeException
            ElseIf Not Me.kanaele.Item(0).ResolutionInBitToDisplay = value Then
                For Each kn As AnalogIoChannel In kanaele
                    kn.ResolutionInBitToDisplay = value
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' The range check uses NumberOfChannelsMax rather than the current count, so channels that are
    ''' hidden can still be read and written. With multiplexing, channel 2 is the control with
    ''' OrdinalNumber 9.
    ''' </summary>
    Default Property ValueInDigits(ByVal channelNumber As Integer) As Integer
        ' Zugriff auf Wert einer bestimmten Kanalnummer
        '  kanalnummer beginnt mit 1!!!
        Get
            If Ain.KanalNummerCheck(channelNumber) Then
                Return kanaele.Item(channelNumber - 1).ValueInDigits
            Else
                Throw New ArgumentOutOfRangeException("kanalNummer", channelNumber, _
                  String.Format(Globalization.CultureInfo.CurrentCulture, _
                    "Was {0}, has to be {1}..{2}.", channelNumber, 1, NumberOfChannelsMax))
            End If
        End Get
        Set(ByVal value As Integer)
            If Ain.KanalNummerCheck(channelNumber) Then
                kanaele.Item(channelNumber - 1).ValueInDigits = value
            Else
                Throw New ArgumentOutOfRangeException("kanalNummer", channelNumber, _
                  String.Format(Globalization.CultureInfo.CurrentCulture, _
                    "Was {0}, has to be {1}..{2}.", channelNumber, 1, NumberOfChannelsMax))
            End If
        End Set
    End Property
    Property ValuesInDigits As Integer()
        ' Zugriff auf alle Werte
        Get
            Dim Werte(kanaele.Count - 1) As Integer
            For i As Integer = 0 To kanaele.Count - 1
                Werte(i) = kanaele.Item(i).ValueInDigits
            Next
            Return Werte
        End Get
        Set(ByVal value As Integer())
            ' Nothing, or an array longer than the list, is ignored completely. A shorter array
            ' updates only the first value.Length channels; for example, three values set channels
            ' 1 to 3.
            If Not IsNothing(value) AndAlso value.Length <= kanaele.Count Then   ' eliminiert auch Werte größer NumberOfChannelsMax
                For i As Integer = 0 To value.Length - 1
                    kanaele.Item(i).ValueInDigits = value(i)
                Next
            End If
        End Set
    End Property
    Property PgaGain As Integer
        Get
            Return kanaele.Item(0).PgaGain
        End Get
        Set(ByVal value As Integer)
            If Not AnalogIoChannel.CheckPgaGain(value) Then
                Throw New ArgumentOutOfRangeException
            ElseIf Not Me.kanaele.Item(0).PgaGain = value Then
                For Each kn As AnalogIoChannel In kanaele
                    kn.PgaGain = value
                Next
            End If
        End Set
    End Property
    Property NumberOfDecimalPlaces As Integer
        Get
            Return kanaele.Item(0).NumberOfDecimalPlaces
        End Get
        Set(ByVal value As Integer)
            If Not AnalogIoChannel.CheckNumberOfDecimalPlaces(value) Then
                Throw New ArgumentOutOfRangeException
            ElseIf Not Me.kanaele.Item(0).NumberOfDecimalPlaces = value Then
                For Each kn As AnalogIoChannel In kanaele
                    kn.NumberOfDecimalPlaces = value
                Next
            End If
        End Set
    End Property

#End Region

#Region "Methods"
    Public Sub SetValuesInDigits(ByVal values As Integer())
        Me.ValuesInDigits = values
    End Sub
#End Region

#Region "Internals"
    Private Sub AnsichtAktualisieren()
        Dim neueUcSize As New Size(602, 161)
        Me.SuspendLayout()

        ' The second row's labels and separator line are shown only when more than 8 channels are
        ' in use.
        ShowControls(NumberOfChannels > 8)
        ' Sortieren, damit die Controls im Array in OrdinalNumber Reihenfolge sind
        kanaele.Sort(New AioOrdinalNumberComparer)
        For Each kn As AnalogIoChannel In kanaele
            ' A channel stays visible only if its position is within the requested count; for
            ' example, a count of 4 hides ordinals 5 to 16.
            kn.Visible = kn.OrdinalNumber <= NumberOfChannels
            If Not ChannelMultiplex Then
                ' bei nicht multiplex: kanalnummer = OrdinalNumber
                kn.ChannelNumber = kn.OrdinalNumber
            Else
                ' sonst kanalnummer = 2 * Ordinalnumber - 1 für die obere Kanalreihe [1 3 5 7 ....]
                ' kanalnummer = 2 * (Ordinalnumber - 8) für die untere Kanalreihe [2 4 6 8 ....]
                If kn.OrdinalNumber <= 8 Then
                    ' Worked example: ordinal 3 becomes channel 5, and ordinal 11 becomes (11 - 8)
                    ' * 2 = 6. The later sort by channel number is needed because these numbers
                    ' change on every layout.
                    kn.ChannelNumber = kn.OrdinalNumber * 2 - 1
                Else
                    kn.ChannelNumber = (kn.OrdinalNumber - 8) * 2
                End If
            End If
        Next
        ' und wieder auf ursprung zurückstellen
        kanaele.Sort(New AioChannelNumberComparer)

        If NumberOfChannels <= 8 Then neueUcSize.Height = 85
        Me.Size = neueUcSize

        Me.ResumeLayout()
    End Sub
    Private Sub ShowControls(ByVal showThem As Boolean)
        ChannelLabel2.Visible = showThem
        DigitsLabel2.Visible = showThem
        VoltageLabel2.Visible = showThem
        Line3D1.Visible = showThem
    End Sub
    ''' <summary>
    ''' Accepts 1 to 16 whatever NumberOfChannels currently is. The same check guards the channel
    ''' count and channel-number access.
    ''' </summary>
    Private Shared Function KanalNummerCheck(ByVal kanalNummer As Integer) As Boolean
        Return (kanalNummer >= NumberOfChannelsMin) AndAlso (kanalNummer <= NumberOfChannelsMax)
    End Function
#End Region

End Class
End Namespace
