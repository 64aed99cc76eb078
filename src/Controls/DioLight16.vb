' Packs the digital channel controls found in two group boxes into integer bit masks, one bit per
' channel number. The constructor gathers input and output channels, the value properties read or
' write each channel's bit, and any output change raises ValueHasChanged with the whole packed
' output value.
Namespace Controls
Public Class DioLight16

  Private inputs As New List(Of DioChannel)
  Private outputs As New List(Of DioChannel)

  Public Sub New()
    InitializeComponent()

    ' get available inputs
    For Each control In GroupBoxDigIn.Controls
      ' Exact type match, so controls derived from DioChannel are not collected.
      If control.GetType() Is GetType(DioChannel) Then
        Dim channel As DioChannel = control
        If channel.DataDirection = IOButton.DioDataDirection.Input Then
          inputs.Add(channel)
        End If
      End If
    Next
    inputs.Sort(New DioChannelNumberComparer())


    ' get available outputs
    For Each control In GroupBoxDigOut.Controls
      If control.GetType() Is GetType(DioChannel) Then
        Dim channel As DioChannel = control
        If channel.DataDirection = IOButton.DioDataDirection.Output Then
          ' Output edits are forwarded so listeners receive the full output mask, not just one
          ' channel.
          AddHandler channel.ValueHasChanged, AddressOf HandleValueHasChanged
          outputs.Add(channel)
        End If
      End If
    Next
    inputs.Sort(New DioChannelNumberComparer)

    ' Equal minimum and maximum sizes keep the control from being resized.
    Me.MaximumSize = Me.Size
    Me.MinimumSize = Me.Size
  End Sub

#Region "Events"
  Public Event ValueHasChanged(ByVal outputValue As Integer)

  Private Sub HandleValueHasChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    RaiseEvent ValueHasChanged(Me.OutputValue)
  End Sub
#End Region

#Region "Properties"
  Public Property InputValue() As Integer
    Get
      Dim value As Integer = 0
      For Each channel As DioChannel In inputs
        ' Each set channel contributes the bit at its channel number; channels 0 and 3 set give 9.
        value = value Or (CInt(IIf(channel.InputValue, 1, 0)) << channel.ChannelNumber)
      Next
      Return value
    End Get
    Set(ByVal value As Integer)
      For Each channel As DioChannel In inputs
        ' Shifting then masking extracts one bit, so value 5 sets channels 0 and 2 and clears
        ' channel 1.
        channel.InputValue = (value >> channel.ChannelNumber) And 1
      Next
    End Set
  End Property

  Public Property OutputValue() As Integer
    Get
      Dim value As Integer = 0
      For Each channel As DioChannel In outputs
        value = value Or (CInt(IIf(channel.OutputValue, 1, 0)) << channel.ChannelNumber)
      Next
      Return value
    End Get
    Set(ByVal value As Integer)
      For Each channel As DioChannel In outputs
        channel.OutputValue = (value >> channel.ChannelNumber) And 1
      Next
    End Set
  End Property

#End Region


#Region "Functions"

  Public Sub SetInputValue(ByVal value As Integer)
    InputValue = value
  End Sub

#End Region

End Class
End Namespace
