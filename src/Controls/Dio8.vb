' A Windows Forms user control that shows one byte of digital I/O as eight DioChannel bit controls
' plus a hex text box, and switches the whole group between input and output direction. The
' constructor collects the eight channels into a list and subscribes to each channel's change
' event. OutputValue and InputValue pack or unpack the byte using each channel's ChannelNumber.
' The DataDirection setter pushes a new direction to the channels, the two IOButtons and the text
' box styling. In output direction, hex typed into the text box and changes from the channels
' update the display and raise ValueHasChanged.
Imports System.ComponentModel
Imports System.Globalization

Namespace Controls
Public Class Dio8
#Region "Eigenschaften"
    Private _byteNumber As Integer
    ''' <summary>
    ''' Starts as Input, so the constructor's later assignment of Input is not a change and skips
    ''' the setter's propagation.
    ''' </summary>
    Private _dataDirection As IOButton.DioDataDirection = IOButton.DioDataDirection.Input

#End Region

#Region "Ereignisse"
    Public Event DataDirectionHasChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ValueHasChanged(ByVal sender As Object, ByVal e As EventArgs)
#End Region

    ''' <summary>
    ''' Liste aller DioChannels (kanaele)
    ''' </summary> 
    Private kanaele As New List(Of DioChannel)

#Region "Konstruktor"
    Sub New(ByVal byteNumber As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.ByteNumber = byteNumber

        ' The channel list is still empty here, so these setters change no channel; with direction
        ' Input only the InputValue setter writes "00" into the text box.
        Me.OutputValue = 0
        Me.InputValue = 0
        ' Equals the field's initial value, so channels, buttons and text box keep their designer
        ' state.
        DataDirection = IOButton.DioDataDirection.Input

        AlleDioChannelsEinbinden()
        DisableResize()
    End Sub

    Sub New()
        Me.New(0)
    End Sub

    ''' <summary>
    ''' Setting minimum and maximum to the current size locks the control at that size.
    ''' </summary>
    Private Sub DisableResize()
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
    End Sub

    Private Sub AlleDioChannelsEinbinden()
        DioChannelEinbinden(Kanal0)
        DioChannelEinbinden(Kanal1)
        DioChannelEinbinden(Kanal2)
        DioChannelEinbinden(Kanal3)
        DioChannelEinbinden(Kanal4)
        DioChannelEinbinden(Kanal5)
        DioChannelEinbinden(Kanal6)
        DioChannelEinbinden(Kanal7)

        ' Packing and unpacking use each channel's ChannelNumber, not its list position, so the
        ' byte result does not depend on this order.
        kanaele.Sort(New DioChannelNumberComparer)
    End Sub

    Private Sub DioChannelEinbinden(ByVal dioChannelBit As DioChannel)
        kanaele.Add(dioChannelBit)
        ' The handler reacts only while the direction is Output.
        AddHandler dioChannelBit.ValueHasChanged, AddressOf KanalWertHatSichGeaendert
    End Sub
#End Region

#Region "Eigenschaften zur allgemeinen Nutzung"
    ''' <summary>
    ''' Gibt an, zu welchem Byte dieser Dio8 gehört
    ''' </summary>
    ''' <remarks>nur als Bezeichner (-> Gruppe -> "Byte: n")</remarks>
    Public Property ByteNumber() As Integer
        Get
            Return _byteNumber
        End Get
        Set(ByVal value As Integer)
            _byteNumber = value
            ' The number is only a caption, e.g. 3 gives "Byte 3".
            GroupBox1.Text = String.Format(CultureInfo.CurrentCulture, "Byte {0}", _byteNumber)
        End Set
    End Property

    ''' <summary>
    ''' Gibt den abgefragten Ausgabe-Wert an (0-255 / 0x00-0xff)
    ''' </summary>
    ''' <remarks>Die abgefragten Werte ergeben sich aus den angehängten DioChannels oder BitCards. Wird bei Eingebekanälen als Setter ein Wert eingestellt, so wird dieser ignoriert.</remarks>
    Public Property OutputValue() As Byte
        Get
            Dim wert As Byte = 0
            For Each kanal As DioChannel In kanaele
                ' Each set channel ORs in its bit, e.g. channels 0 and 3 set give 1 Or 8 = &H09;
                ' "And 7" keeps the shift within 0–7, so channels sharing a masked number share
                ' one bit.
                wert = wert Or (CByte(IIf(kanal.OutputValue, 1, 0)) << (kanal.ChannelNumber And 7))
            Next
            Return wert
        End Get
        Set(ByVal value As Byte)
            For Each kanal As DioChannel In kanaele
                ' Each channel takes its own bit, e.g. &H09 sets channels 0 and 3 and clears the
                ' rest; the text box follows only in Output direction.
                kanal.OutputValue = CBool((value >> (kanal.ChannelNumber And 7)) And 1)
            Next

            If DataDirection = IOButton.DioDataDirection.Output Then
                WertTextBoxWertAnzeigen(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gibt den abgefragten Eingabe-Wert an (0-255 / 0x00-0xff)
    ''' </summary>
    ''' <remarks>Die abgefragten Werte ergeben sich aus den angehängten DioChannels oder BitCards. Wird bei Ausgabekanälen als Setter ein Wert eingestellt, so wird dieser ignoriert.</remarks>
    Public Property InputValue() As Byte
        Get
            Dim wert As Byte = 0
            For Each kanal As DioChannel In kanaele
                ' Same packing as OutputValue, but from the channels' input state.
                wert = wert Or (CByte(IIf(kanal.InputValue, 1, 0)) << (kanal.ChannelNumber And 7))
            Next
            Return wert
        End Get
        Set(ByVal value As Byte)
            For Each kanal As DioChannel In kanaele
                ' The text box is refreshed only when the direction is Input, where it shows input
                ' values.
                kanal.InputValue = CBool((value >> (kanal.ChannelNumber And 7)) And 1)
            Next

            If DataDirection = IOButton.DioDataDirection.Input Then
                WertTextBoxWertAnzeigen(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Sicherheits-)Funktion, um Eingabewerte zu setzen
    ''' </summary>
    ''' <param name="value">Wert (als Int)</param>
    Public Sub SetInputValue(ByVal value As Integer)
        ' Masking keeps only the low 8 bits before CByte, so 511 becomes 255 and -1 becomes 255
        ' instead of overflowing.
        InputValue = CByte(value And 255)
    End Sub


    ''' <summary>
    ''' Dateneingabe-Richtung des Dio8
    ''' </summary>
    Public Property DataDirection() As IOButton.DioDataDirection
        Get
            Return _dataDirection
        End Get
        Set(ByVal value As IOButton.DioDataDirection)
            ' Only a real change is propagated; the field is stored first because the helpers read
            ' DataDirection, not their parameter.
            If _dataDirection <> value Then
                _dataDirection = value

                DataDirectionAllerKanaeleSetzen(value)
                DataDirectionDerIOButtonsSetzen(value)
                WertTextBoxZurDataDirectionEinstellen(value)

                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' In input direction channel changes are ignored; otherwise the byte is recomputed from all
    ''' channels and shown.
    ''' </summary>
    Private Sub KanalWertHatSichGeaendert(ByVal sender As Object, ByVal e As EventArgs)
        If DataDirection = IOButton.DioDataDirection.Output Then
            WertTextBoxWertAnzeigen(OutputValue)
            RaiseEvent ValueHasChanged(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' bildet die Data-Direction mit den Kanaelen ab
    ''' </summary>
    Private Sub DataDirectionAllerKanaeleSetzen(ByVal sollDataDirection As IOButton.DioDataDirection)
        For Each kanal As DioChannel In kanaele
            kanal.DataDirection = sollDataDirection
        Next
    End Sub

    ''' <summary>
    ''' bildet die Data-Direction mit den IOButtons ab
    ''' </summary>
    Private Sub DataDirectionDerIOButtonsSetzen(ByVal sollDataDirection As IOButton.DioDataDirection)
        ' IoButtonIn mirrors the control's direction, while IoButtonOut always gets the opposite
        ' one.
        IoButtonIn.DataDirection = DataDirection
        If DataDirection = IOButton.DioDataDirection.Input Then
            IoButtonOut.DataDirection = IOButton.DioDataDirection.Output
        Else
            IoButtonOut.DataDirection = IOButton.DioDataDirection.Input
        End If
    End Sub

    ''' <summary>
    ''' bildet die Data-Direction als Eingabefeld/Anzeige ab
    ''' </summary>
    Private Sub WertTextBoxZurDataDirectionEinstellen(ByVal sollDataDirection As IOButton.DioDataDirection)
        With Me.WertTextBox
            ' Input shows a read-only teal display of InputValue; Output gives an editable white
            ' field showing OutputValue.
            Select Case DataDirection
                Case IOButton.DioDataDirection.Input
                    .BackColor = Color.Teal
                    .ForeColor = Color.White
                    .ReadOnly = True
                    .TabStop = False
                    WertTextBoxWertAnzeigen(InputValue)
                Case IOButton.DioDataDirection.Output
                    .BackColor = Color.White
                    .ForeColor = Color.Black
                    .ReadOnly = False
                    .TabStop = True
                    WertTextBoxWertAnzeigen(OutputValue)
            End Select
        End With
    End Sub

#Region "Events"
    Private Sub IoButtonIn_DatenrichtungHatSichGeaendert(ByVal sender As Object, ByVal e As System.EventArgs) Handles IoButtonIn.DataDirectionHasChanged
        ' Any direction change reported by IoButtonIn forces Input, and the event is raised even
        ' if the direction was already Input.
        DataDirection = IOButton.DioDataDirection.Input
        RaiseEvent DataDirectionHasChanged(Me, New EventArgs)
    End Sub

    Private Sub IoButtonOut_DatenrichtungHatSichGeaendert(ByVal sender As Object, ByVal e As System.EventArgs) Handles IoButtonOut.DataDirectionHasChanged
        ' IoButtonOut's direction is inverted, matching how DataDirectionDerIOButtonsSetzen sets
        ' it.
        If IoButtonOut.DataDirection = IOButton.DioDataDirection.Input Then
            DataDirection = IOButton.DioDataDirection.Output
        Else
            DataDirection = IOButton.DioDataDirection.Input
        End If
        RaiseEvent DataDirectionHasChanged(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Set in KeyDown and read by the following KeyPress, which swallows the character when it is
    ''' false.
    ''' </summary>
    Private keyOk As Boolean
    Private Sub WertTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles WertTextBox.KeyDown
        keyOk = True
        If e.KeyCode = Keys.Enter Then
            ' Enter runs validation directly with a fresh CancelEventArgs whose Cancel result is
            ' not used. Delete and arrow keys produce no KeyPress character, so they are never
            ' blocked.
            WertTextBox_Validating(sender, New CancelEventArgs())
        ElseIf ((e.KeyCode < Keys.D0) OrElse (e.KeyCode > Keys.D9)) _
            AndAlso ((e.KeyCode < Keys.NumPad0) OrElse (e.KeyCode > Keys.NumPad9)) _
            AndAlso ((e.KeyCode < Keys.A) OrElse (e.KeyCode > Keys.F)) _
            AndAlso e.KeyCode <> Keys.Back Then
            ' nur folgende Eingaben sind möglich
            ' Enter
            ' 0 1 2 3 4 5 6 7 8 9
            ' NumPad 0 1 2 3 4 5 6 7 8 9
            ' backSpace delete arrows
            ' A B C D E F
            keyOk = False
        End If
    End Sub

    Private Sub WertTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WertTextBox.KeyPress
        ' Suppresses characters rejected in KeyDown, leaving only hex digits and backspace.
        e.Handled = Not keyOk
    End Sub

    Private Sub WertTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WertTextBox.Validating
        Dim neuerWert As Byte
        ' In Input direction the box only shows the input value, which is no output to write.
        If DataDirection = IOButton.DioDataDirection.Input Then Exit Sub
        ' Parsed as hex, e.g. "1f" gives 31, while "100" exceeds a byte and fails, selecting the
        ' text for correction; the OutputValue setter then rewrites the box as "1F".
        If (Byte.TryParse(WertTextBox.Text, NumberStyles.HexNumber, CultureInfo.CurrentCulture, neuerWert)) Then
            OutputValue = neuerWert
            RaiseEvent ValueHasChanged(Me, New EventArgs)
        Else
            WertTextBox.SelectAll()
        End If
    End Sub

    Private Sub WertTextBoxWertAnzeigen(ByVal wert As Byte)
        ' Always two uppercase hex digits, e.g. 10 shows as "0A".
        WertTextBox.Text = String.Format(CultureInfo.CurrentCulture, "{0:X2}", wert)
    End Sub
#End Region
End Class
End Namespace
