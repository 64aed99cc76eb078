' Shows the configured devices as an owner-drawn drop-down list, each drawn as its device number
' in hex plus an icon chosen by connection type. The constructor calls Init, which fills the list
' through ReadDevices, forces the list style and fixed owner-draw mode onto the base control, and
' selects the first entry. Each item is a private DeviceEntry that holds the number and connection
' type read when the list was built. OnDrawItem and DeviceNumber read those stored values, while
' the instance GetConnectionType asks the driver again. The shadowed properties hide the base
' list, style and text members from the designer and report fixed values.
Imports System.Drawing.Imaging
Imports System.ComponentModel

Namespace ADtools
    ''' <summary>
    ''' This class enherits from the standard Windows.Forms.ComboBox and displays the AlreVia devices like the AlreVia explorer.
    ''' </summary>
    <ToolboxBitmap(GetType(ResFinder), "DeviceComboBox.bmp")> _
    Public Class DeviceComboBox
        Inherits ComboBox

#Region "Properties"
        ''' <summary>
        ''' Returns the base collection unchanged, so the code in this class still adds to it. Every
        ''' item must be a DeviceEntry, because DeviceNumber, SetDeviceNumber and OnDrawItem cast
        ''' each item to that type.
        ''' </summary>
        <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        <Browsable(False)> _
        Public Shadows ReadOnly Property Items() As ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property

        ''' <summary>
        ''' Always reports OwnerDrawFixed. Init copies this value into the base property, and that
        ''' is what makes the base control call OnDrawItem.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1801:ReviewUnusedParameters")> _
        <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        <Browsable(False)> _
        <DefaultValue(GetType(DrawMode), "1")> _
        Public Shadows ReadOnly Property DrawMode() As DrawMode
            Get
                Return Windows.Forms.DrawMode.OwnerDrawFixed
            End Get
        End Property

        ''' <summary>
        ''' Always reports DropDownList. Init copies it into the base property, so the user can only
        ''' pick an entry and cannot type one.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1801:ReviewUnusedParameters")> _
        <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        <Browsable(False)> _
        <DefaultValue(GetType(ComboBoxStyle), "2")> _
        Public Shadows ReadOnly Property DropDownStyle() As ComboBoxStyle
            Get
                Return Windows.Forms.ComboBoxStyle.DropDownList
            End Get
        End Property

        ''' <summary>
        ''' Shared and constant, so the base binding member is hidden from callers and the designer.
        ''' </summary>
        <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        <Browsable(False)> _
        Public Shadows Shared ReadOnly Property ValueMember() As String
            Get
                Return String.Empty
            End Get
        End Property

        <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        <Browsable(False)> _
        Public Shadows Shared ReadOnly Property Text() As String
            Get
                Return String.Empty
            End Get
        End Property
#End Region

#Region "Public Shared methods"

        ''' <summary>
        ''' Only native code 1 counts as connected. Code 11, which GetConnectionType also maps to
        ''' Usb, returns False here.
        ''' </summary>
        Public Shared Function IsUsbDeviceConnected(ByVal deviceNumber As Integer) As Boolean
            Select Case Driver.NativeMethods.GetConnectionType(deviceNumber)
                Case 1
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>Liefert den AlreVia.Driver.DeviceConnectionType des ausgewählten Eintrags.</summary>
        Public Function GetConnectionType() As AlreVia.Driver.DeviceConnectionType
            ' With no selection this gives Unknown. Otherwise it asks the driver afresh for the
            ' selected number and does not use the type stored in the entry.
            If Not SelectedItem Is Nothing Then
                Return GetConnectionType(CType(SelectedItem, DeviceEntry).DeviceNumber)
            End If

            Return AlreVia.Driver.DeviceConnectionType.Unknown
        End Function

        ''' <summary>Liefert den AlreVia.Driver.DeviceConnectionType des Geräts mit der ensprechenden Geräte-Nummer.</summary>
        Public Shared Function GetConnectionType(ByVal deviceNumber As Integer) As AlreVia.Driver.DeviceConnectionType
            ' Maps native codes: 0 is Link, 1 and 11 are Usb, 2 is TcpIP, and anything else, for
            ' example 5 or -1, is Unknown.
            Select Case Driver.NativeMethods.GetConnectionType(deviceNumber)
                Case 0
                    Return AlreVia.Driver.DeviceConnectionType.Link
                Case 1, 11
                    Return AlreVia.Driver.DeviceConnectionType.Usb
                Case 2
                    Return AlreVia.Driver.DeviceConnectionType.TcpIP
                Case Else
                    Return AlreVia.Driver.DeviceConnectionType.Unknown
            End Select
        End Function
#End Region

#Region "Construction"
        Public Sub New()
            Init()
        End Sub
#End Region

#Region "Public methods"

        ''' <summary>
        ''' Wählt das Gerät mit der übergebenen Geräte-Nummer aus.
        ''' </summary>
        ''' <param name="deviceNumber">AlreVia device number</param>
        ''' <return>Gerät mit gesuchter Geräte-Nummer gefunden? Ist das nicht der Fall, so wird nichts geändert (vorheriges Gerät bleibt ausgewählt).</return>
        Public Function SetDeviceNumber(ByVal deviceNumber As Integer) As Boolean
            ' Zero and negative numbers are rejected without a scan, so the -1 that DeviceNumber
            ' reports for no selection never matches. The first entry with the number wins; with
            ' no match the current selection stays.
            If deviceNumber > 0 Then
                For Each item As DeviceEntry In Me.Items
                    If item.DeviceNumber = deviceNumber Then
                        Me.SelectedItem = item
                        Return True
                    End If
                Next
            End If

            Return False
        End Function

        ''' <summary>
        ''' Gives -1 when nothing is selected, for example when no devices are configured.
        ''' </summary>
        Public ReadOnly Property DeviceNumber() As Integer
            Get
                If SelectedItem Is Nothing Then
                    Return -1
                Else
                    Return DirectCast(SelectedItem, DeviceEntry).DeviceNumber
                End If
            End Get
        End Property
#End Region

#Region "Private methods"

        ''' <summary>
        ''' Rebuilds the list and restores the previous selection if that device is still
        ''' configured. It returns True only when that restore succeeded. The old number is read
        ''' first because Items.Clear drops the selection.
        ''' </summary>
        Private Function ReadDevices() As Boolean
            Dim oldDeviceNumber As Integer = -1

            If SelectedItem IsNot Nothing Then
                oldDeviceNumber = DirectCast(SelectedItem, DeviceEntry).DeviceNumber
            End If

            ' BeginUpdate and EndUpdate stop the control from repainting after each Add.
            Me.BeginUpdate()
            Me.Items.Clear()

            For Each deviceNo As Integer In Driver.AlreViaSystem.ConfiguredDevices
                Me.Items.Add(New DeviceEntry(deviceNo, GetConnectionType(deviceNo)))
            Next

            Me.EndUpdate()
            ' AndAlso skips the search when there was no previous selection.
            Return oldDeviceNumber > 0 AndAlso SetDeviceNumber(oldDeviceNumber)
        End Function

        ''' <summary>
        ''' Runs ReadDevices before the style and draw mode are applied. Its result is ignored,
        ''' since a new control has no selection to restore.
        ''' </summary>
        Private Sub Init()
            InitializeComponent()

            Me.ReadDevices()

            MyBase.DropDownStyle = DropDownStyle
            MyBase.DrawMode = DrawMode

            ' 18 pixels leaves room for the 16-pixel-high white box and the icon, both drawn one
            ' pixel below the item's top.
            MyBase.ItemHeight = 18

            ' An empty list is left without a selection, so DeviceNumber reports -1.
            If Items.Count > 0 Then
                Me.SelectedIndex = 0
            End If
        End Sub
#End Region

#Region "Protected methods"

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            ' Index -1 arrives when the control draws with no item, for example with nothing
            ' selected. Such calls draw only nothing and return.
            If e.Index < 0 Or e.Index >= Items.Count Then Exit Sub

            e.DrawBackground()

            Dim isDisabled As Boolean = (e.State And DrawItemState.Disabled) <> 0
            ' A focus rectangle is drawn only when the item has focus and NoFocusRect is not set.
            Dim hasFocus As Boolean = ((e.State And DrawItemState.Focus) <> 0) And ((e.State And DrawItemState.NoFocusRect) = 0)
            Dim isSelected As Boolean = (e.State And DrawItemState.Selected) <> 0

            If hasFocus Then
                e.DrawFocusRectangle()
            End If

            Dim entry As DeviceEntry = DirectCast(Items(e.Index), DeviceEntry)
            ' The brush and the ImageAttributes are created on every draw and released in Finally.
            Dim foreColorBrush As New System.Drawing.SolidBrush(ForeColor)
            Dim attributes As New ImageAttributes
            Try
                Dim textBrush As Brush = foreColorBrush
                If isDisabled Then
                    textBrush = Brushes.Gray
                Else
                    ' On a highlighted row the text switches to the highlight text colour. The
                    ' white 30x16 box keeps the icon on a white ground either way.
                    If isSelected Then textBrush = SystemBrushes.HighlightText
                    e.Graphics.FillRectangle(Brushes.White, New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, 30, 16))
                End If

                ' The text starts at x=40, right of the icon area. For example, device 10 shows as
                ' "A" and device 255 as "FF".
                e.Graphics.DrawString(Hex(entry.DeviceNumber), Font, textBrush, 40, e.Bounds.Top + 2)

                Dim deviceImage As Image = Nothing
                If isDisabled Then
                    ' disabled images are gray scaled
                    Dim colorMatrix As Single()() = {New Single() {0.33F, 0.33F, 0.33F, 0F, 0F}, _
                            New Single() {0.33F, 0.33F, 0.33F, 0F, 0F}, _
                            New Single() {0.33F, 0.33F, 0.33F, 0F, 0F}, _
                            New Single() {0.2F, 0.2F, 0.2F, 0.2F, 0.2F}, _
                            New Single() {0F, 0F, 0F, 0F, 1F}}
                    ' Each output colour channel becomes 0.33·(R+G+B)+0.2·A, and alpha becomes
                    ' 0.2·A. An opaque pure red pixel therefore ends up as a faint gray of about
                    ' 0.53 at 20% opacity. When the item is enabled, no matrix is set and the icon
                    ' draws unchanged.
                    attributes.SetColorMatrix(New ColorMatrix(colorMatrix))
                End If

                ' Uses the stored type as an index into IL.Images: Link is 0, Usb is 1,
                ' UsbNotReady is 2 and TcpIP is 3. Unknown gets no icon, but its number is still
                ' drawn.
                Select Case entry.DeviceConnectionType
                    Case AlreVia.Driver.DeviceConnectionType.Link
                        deviceImage = IL.Images(0)
                    Case AlreVia.Driver.DeviceConnectionType.Usb
                        deviceImage = IL.Images(1)
                    Case AlreVia.Driver.DeviceConnectionType.UsbNotReady
                        deviceImage = IL.Images(2)
                    Case AlreVia.Driver.DeviceConnectionType.TcpIP
                        deviceImage = IL.Images(3)
                End Select

                If deviceImage IsNot Nothing Then
                    ' The icon is drawn at x=3 at its own pixel size, inside the white box.
                    Dim rect As Rectangle = New Rectangle(3, e.Bounds.Top + 1, deviceImage.Width, deviceImage.Height)
                    e.Graphics.DrawImage( _
                        deviceImage, rect, 0.0F, 0.0F, CSng(deviceImage.Width), CSng(deviceImage.Height), GraphicsUnit.Pixel, attributes)
                    ' The image list hands out a new copy of the image on each call.
                    deviceImage.Dispose()
                End If
            Finally
                ' Finally releases both objects even if drawing throws.
                foreColorBrush.Dispose()
                attributes.Dispose()
            End Try
        End Sub
#End Region

#Region "Contained DeviceEntry class"
        ''' <summary>Holds all device properties of one device.</summary>
        <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        <Browsable(False)> _
        Private Class DeviceEntry
            ''' <summary>
            ''' These values are captured when ReadDevices runs and are not refreshed until the list
            ''' is rebuilt.
            ''' </summary>
            Public DeviceNumber As Integer
            Public DeviceConnectionType As AlreVia.Driver.DeviceConnectionType

            Public Sub New(ByVal deviceNo As Integer, ByVal deviceConnectionType As AlreVia.Driver.DeviceConnectionType)
                Me.DeviceNumber = deviceNo
                Me.DeviceConnectionType = deviceConnectionType
            End Sub
        End Class
#End Region
    End Class
End Namespace
