' Presents four digital I/O channels as one nibble, packing their per-channel booleans into a
' 4-bit byte and spreading a byte back onto them by each channel's ChannelNumber. The constructor
' registers the four channel controls in kanaele, sorts them and freezes the control size.
' DataDirection is shared state: setting it pushes the value to every channel and to the two IO
' buttons, and clicks on those buttons feed back into DataDirection and raise
' DataDirectionHasChanged. Value changes from channels are forwarded as ValueHasChanged only while
' the nibble is in Output mode.
Imports System.Globalization

Namespace Controls
Public Class Dio4


#Region " Public "

    Public Sub New(ByVal initialNibbleNumber As Integer)
        MyBase.New()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        'Initialisierungen in InitializeComponent() aufrufen.
        Me.NibbleNumber = initialNibbleNumber
        OutputValue = 0
        InputValue = 0

        ' _dataDirection already starts as Input, so the setter's inequality check skips this
        ' assignment and channels and buttons keep their designer direction.
        DataDirection = IOButton.DioDataDirection.Input

        ' The value and direction properties only act on channels in kanaele, so they reach the
        ' channels only after this registration.
        AlleDioChannelsEinbinden()

        DisableResize()
    End Sub

    Public Sub New()
        Me.New(0)
    End Sub

    Public Event DataDirectionHasChanged(sender As Object, e As System.EventArgs)
    Public Event ValueHasChanged(sender As Object, e As System.EventArgs)

    Public Property NibbleNumber() As Integer
        Get
            Return _nibbleNumber
        End Get
        Set(ByVal value As Integer)
            _nibbleNumber = value
            GroupBox1.Text = String.Format(CultureInfo.CurrentCulture, "Nibble {0}", _nibbleNumber)
        End Set
    End Property

    Public Property OutputValue() As Byte
        Get
            Dim result As Byte = 0
            For Each kanal As DioChannel In kanaele
                ' Each set channel contributes bit ChannelNumber, e.g. channels 0 and 2 set give 1
                ' Or 4 = 5.
                result = result Or (CByte(IIf(kanal.OutputValue, 1, 0)) << kanal.ChannelNumber)
            Next
            Return result
        End Get
        Set(ByVal value As Byte)
            For Each kanal As DioChannel In kanaele
                ' Shift binds tighter than And, so for value 5 channel 2 reads (5 >> 2) And 1 = 1
                ' and is set.
                kanal.OutputValue = (value >> kanal.ChannelNumber And 1) <> 0
            Next
        End Set
    End Property

    Public Property InputValue() As Byte
        Get
            Dim result As Byte = 0
            For Each kanal As DioChannel In kanaele
                result = result Or (CByte(IIf(kanal.InputValue, 1, 0)) << kanal.ChannelNumber)
            Next
            Return result
        End Get
        Set(ByVal value As Byte)
            For Each kanal As DioChannel In kanaele
                kanal.InputValue = (value >> kanal.ChannelNumber And 1) <> 0
            Next
        End Set
    End Property

    Public Sub SetInputValue(ByVal value As Integer)
        ' Picks this nibble out of a wider word: with NibbleNumber 1 and value &H3A, &H3A >> 4 =
        ' &H3, masked to 3.
        InputValue = CByte((value >> 4 * NibbleNumber) And (&HF))
    End Sub

    Public Property DataDirection() As IOButton.DioDataDirection
        Get
            Return _dataDirection
        End Get
        Set(ByVal value As IOButton.DioDataDirection)
            If _dataDirection <> value Then
                _dataDirection = value
                DataDirectionAllerKanaeleSetzen(value)
                DataDirectionDerIOButtonsSetzen(value)
                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

#Region " Private "

    Private _nibbleNumber As Integer
    Private _dataDirection As IOButton.DioDataDirection = IOButton.DioDataDirection.Input

    Private kanaele As New List(Of DioChannel)

    Private Sub DisableResize()
        'Durch setzen der MaximumSize und der MinimumSize wird das Resizing der 
        'Form abgeschaltet.
        Me.MaximumSize = Me.Size
        ' Captures the size after InitializeComponent, so it must run after the designer layout.
        Me.MinimumSize = Me.Size
    End Sub

    Private Sub AlleDioChannelsEinbinden()
        DioChannelEinbinden(Kanal0)
        DioChannelEinbinden(Kanal1)
        DioChannelEinbinden(Kanal2)
        DioChannelEinbinden(Kanal3)
        kanaele.Sort(New DioChannelNumberComparer)
    End Sub

    Private Sub DioChannelEinbinden(ByVal dioChannelBit As DioChannel)
        kanaele.Add(dioChannelBit)
        AddHandler dioChannelBit.ValueHasChanged, AddressOf KanalWertHatSichGeaendert
    End Sub

    ''' <summary>
    ''' Channel changes while in Input mode are not forwarded.
    ''' </summary>
    Private Sub KanalWertHatSichGeaendert(ByVal sender As Object, ByVal e As EventArgs)
        If DataDirection = IOButton.DioDataDirection.Output Then
            RaiseEvent ValueHasChanged(Me, New EventArgs)
        End If
    End Sub

    Private Sub DataDirectionAllerKanaeleSetzen(ByVal sollDataDirection As IOButton.DioDataDirection)
        For Each kanal As DioChannel In kanaele
            kanal.DataDirection = sollDataDirection
        Next
    End Sub

    ''' <summary>
    ''' IoButtonIn mirrors the nibble's direction while IoButtonOut always shows the opposite one.
    ''' </summary>
    Private Sub DataDirectionDerIOButtonsSetzen(ByVal sollDataDirection As IOButton.DioDataDirection)
        IoButtonIn.DataDirection = DataDirection
        If DataDirection = IOButton.DioDataDirection.Input Then
            IoButtonOut.DataDirection = IOButton.DioDataDirection.Output
        Else
            IoButtonOut.DataDirection = IOButton.DioDataDirection.Input
        End If
    End Sub

    ''' <summary>
    ''' Forces Input regardless of the button's own state and raises the event even when the
    ''' direction did not change.
    ''' </summary>
    Private Sub IoButtonIn_DatenrichtungHatSichGeaendert(ByVal sender As Object, ByVal e As System.EventArgs) Handles IoButtonIn.DataDirectionHasChanged
        DataDirection = IOButton.DioDataDirection.Input
        RaiseEvent DataDirectionHasChanged(Me, New EventArgs)
    End Sub

    Private Sub IoButtonOut_DatenrichtungHatSichGeaendert(ByVal sender As Object, ByVal e As System.EventArgs) Handles IoButtonOut.DataDirectionHasChanged
        ' Because IoButtonOut displays the inverted direction, its reporting Input means the
        ' nibble becomes Output.
        If IoButtonOut.DataDirection = IOButton.DioDataDirection.Input Then
            DataDirection = IOButton.DioDataDirection.Output
        Else
            DataDirection = IOButton.DioDataDirection.Input
        End If
        RaiseEvent DataDirectionHasChanged(Me, New EventArgs)
    End Sub

#End Region

End Class
End Namespace
