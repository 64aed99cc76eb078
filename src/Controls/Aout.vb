' Builds an analog output panel from the AnalogIoChannel controls in GroupBox1 and shows only the
' first NumberOfChannels of them. The constructor collects those controls, sorts them by channel
' number and subscribes to each one's change event. Setting NumberOfChannels redraws the
' visibility, and the default indexer reads or writes a channel's digits by its one-based number.
' Every child change is re-raised as ValueHasChanged.
Namespace Controls
Public Class Aout
    Public Const NumberOfChannelsMax As Integer = 8
    Public Const NumberOfChannelsMin As Integer = 1
    Private _numberOfChannels As Integer
    Private WithEvents kanaele As List(Of AnalogIoChannel) = New List(Of AnalogIoChannel)
    Public Event ValueHasChanged(channelNumber As Integer, valueInDigits As Integer)

    Sub New()
        Me.New(NumberOfChannelsMax)
    End Sub 'New

    Sub New(numberOfChannels As Integer)
        InitializeComponent()

        ' Prepare listing of all channels, which are of type AnalogIoChannel.
        For Each kontrolle As Object In Me.GroupBox1.Controls
            ' The exact type comparison excludes subclasses of AnalogIoChannel.
            If kontrolle.GetType Is GetType(AnalogIoChannel) Then
                Dim kanal As AnalogIoChannel = DirectCast(kontrolle, AnalogIoChannel)
                AddHandler kanal.ValueHasChanged, AddressOf HandleValueHasChanged
                kanaele.Add(kanal)
            End If
        Next

        ' Make sure they are ordered as intended.
        kanaele.Sort(New AioChannelNumberComparer)

        ' This triggers a new setting and visibility arrangement.
        Me.NumberOfChannels = numberOfChannels

        ' To avoid resizing disallow it.
        Me.MaximumSize = Me.Size
        ' Equal minimum and maximum sizes lock the size reached after the visibility refresh.
        Me.MinimumSize = Me.Size
    End Sub 'New

    Public Property NumberOfChannels() As Integer
        Get
            Return Me._numberOfChannels
        End Get
        Set
            ' The field starts at 0, so the first valid assignment always refreshes the view.
            ' Values outside 1..8 are ignored without an error.
            If (Me._numberOfChannels <> Value) AndAlso KanalNummerCheck(Value) Then
                Me._numberOfChannels = Value
                Me.AnsichtAktualisieren()
            End If
        End Set
    End Property 'NumberOfChannels

    Default Public Property ValuesInDigits(ByVal channelNumber As Integer) As Integer
        Get
            If KanalNummerCheck(channelNumber) Then
                ' One-based channel numbers map onto the sorted list, so channel 3 reads
                ' kanaele(2). The check uses the constant range, not NumberOfChannels, so hidden
                ' channels stay accessible.
                Return kanaele(channelNumber - 1).ValueInDigits
            Else
                Throw New ArgumentOutOfRangeException("kanalNummer", channelNumber, String.Format(System.Globalization.CultureInfo.CurrentCulture, "Was {0}, has to be {1}..{2}.", channelNumber, NumberOfChannelsMin, NumberOfChannelsMax))
            End If
        End Get
        Set
            If KanalNummerCheck(channelNumber) Then
                kanaele(channelNumber - 1).ValueInDigits = Value
            Else
                Throw New ArgumentOutOfRangeException("kanalNummer", channelNumber, String.Format(System.Globalization.CultureInfo.CurrentCulture, "Was {0}, has to be {1}..{2}.", channelNumber, NumberOfChannelsMin, NumberOfChannelsMax))
            End If
        End Set
    End Property 'ValuesInDigits

    Public Shared Function KanalNummerCheck(ByVal kanalNummer As Integer) As Boolean
        Return (kanalNummer >= NumberOfChannelsMin) AndAlso (kanalNummer <= NumberOfChannelsMax)
    End Function 'KanalNummerCheck

    Private Sub AnsichtAktualisieren()
        Me.Size = New System.Drawing.Size(602, 84)
        Me.SuspendLayout()
        For Each kanal As AnalogIoChannel In kanaele
            ' With NumberOfChannels = 3, channels 1 to 3 are shown and 4 to 8 are hidden.
            kanal.Visible = (kanal.ChannelNumber <= Me.NumberOfChannels)
        Next
        Me.ResumeLayout()
    End Sub 'AnsichtAktualisieren

    Private Sub HandleValueHasChanged(sender As Object, e As EventArgs)
        Dim kanal As AnalogIoChannel = DirectCast(sender, AnalogIoChannel)
        ' The sender identifies which channel's number and current value are passed on.
        RaiseEvent ValueHasChanged(kanal.ChannelNumber, kanal.ValueInDigits)
    End Sub
End Class 'Aout
End Namespace
