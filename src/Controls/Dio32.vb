Namespace Controls
Public Class Dio32

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' This must follow InitializeComponent, which creates the four Dio8 fields.
        Me.AlleDio8BytesEinbinden()

        ' This locks the control at the size set by InitializeComponent, 602 x 130.
        Me.DisableResize()

    End Sub

#Region "private"

    ''' <summary>
    ''' Deaktiviert das Resize-Verhalten
    ''' </summary>
    Private Sub DisableResize()
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
    End Sub

    ''' <summary>
    ''' Bindet alle Dio8 Instanzen dieses Controls ein und sortiert sie in aufsteigender Reihenfolge
    ''' </summary>
    ''' <remarks>Dabei abonniert das Control die Events jeder Dio8 Instanz.</remarks>
    Private Sub AlleDio8BytesEinbinden()
        Me.Dio8ByteEinbinden(DIO8Byte0)
        Me.Dio8ByteEinbinden(DIO8Byte1)
        Me.Dio8ByteEinbinden(DIO8Byte2)
        Me.Dio8ByteEinbinden(DIO8Byte3)

        ' The packed values place bits by ByteNumber, so the list order does not change them.
        Me.dio8Bytes.Sort(New Dio8ByteNumberComparer)
    End Sub

    ''' <summary>
    ''' Fügt die Dio8 Instanz zu der Liste der Dio8 Controls hinzu und abonniert ihre Events.
    ''' </summary>
    Private Sub Dio8ByteEinbinden(ByVal dio8Byte As Dio8)
        AddHandler dio8Byte.DataDirectionHasChanged, AddressOf HandleConfigurationHasChanged
        AddHandler dio8Byte.ValueHasChanged, AddressOf Me.HandleOutputValueHasChanged

        Me.dio8Bytes.Add(dio8Byte)
    End Sub

    ''' <summary>
    ''' Wird durch das Event DataDirectionHasChanged aus einer Dio8 Instanz aufgerufen. 
    ''' </summary>
    ''' <remarks>Bildet aus der Configuration jedes einzelnen Dio8 Bytes die Configuration des Dio32 und feuert dann das eigene Event.</remarks>
    Private Sub HandleConfigurationHasChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender is ignored, and the full configuration is rebuilt from all four groups.
        RaiseEvent IOConfigurationHasChanged(Me.IoConfiguration)
    End Sub

    ''' <summary>
    ''' Wird durch das Event ValueHasChanged aus einer Dio8 Instanz aufgerufen. 
    ''' </summary>
    ''' <remarks>Bildet aus dem Wert jedes einzelnen Dio8 Bytes den Ausgabewert des Dio32 und feuert dann das eigene Event.</remarks>
    Private Sub HandleOutputValueHasChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent ValueHasChanged(Me.OutputValue)
    End Sub

#End Region

#Region "Events"

    Public Event ValueHasChanged(ByVal outputValue As Integer)
    Public Event IOConfigurationHasChanged(ByVal configuration As Integer)

#End Region

#Region "public"

    Public Property IoConfiguration() As Integer
        Get
            Dim result As Integer
            For Each dio8Byte As Dio8 In Me.dio8Bytes
                ' Each group's direction takes one bit at its ByteNumber, so raw directions 1, 0,
                ' 1, 0 for groups 0 to 3 give 5.
                result = result Or CByte(dio8Byte.DataDirection) << dio8Byte.ByteNumber
            Next

            Return result

        End Get
        Set(ByVal value As Integer)
            ' Only the low four bits count, one per group; higher bits are ignored.
            Dim rawDataDirection As Integer = value And &HF

            For Each dio8Byte As Dio8 In Me.dio8Bytes
                dio8Byte.DataDirection = rawDataDirection >> dio8Byte.ByteNumber And 1
            Next

        End Set
    End Property

    Public Property OutputValue() As Integer
        Get
            Dim result As Integer
            For Each dio8Byte As Dio8 In Me.dio8Bytes
                ' Group n fills bits 8n to 8n+7, so group 1 = &H12 and group 0 = &H34 give &H1234.
                ' A group 3 value of &H80 or more makes the result negative.
                result = result Or Convert.ToInt32(dio8Byte.OutputValue) << (dio8Byte.ByteNumber * 8)
            Next

            Return result

        End Get
        Set(ByVal value As Integer)
            For Each dio8Byte As Dio8 In Me.dio8Bytes
                ' The mask keeps each group within 0 to 255, so a negative value splits the same
                ' way as a positive one.
                dio8Byte.OutputValue = value >> (dio8Byte.ByteNumber * 8) And &HFF
            Next

        End Set
    End Property

    Public Property InputValue() As Integer
        Get
            Dim result As Integer
            For Each dio8Byte As Dio8 In Me.dio8Bytes
                result = result Or Convert.ToInt32(dio8Byte.InputValue) << (dio8Byte.ByteNumber * 8)
            Next

            Return result

        End Get
        Set(ByVal value As Integer)
            For Each dio8Byte As Dio8 In Me.dio8Bytes
                ' After the mask, Convert.ToByte cannot overflow.
                dio8Byte.InputValue = Convert.ToByte(value >> (dio8Byte.ByteNumber * 8) And &HFF)
            Next

        End Set
    End Property

    Public Sub SetInputValue(ByVal value As Integer)
        Me.InputValue = value
    End Sub

#End Region

#Region "var"

    Private dio8Bytes As New List(Of Dio8)

#End Region

End Class
End Namespace
