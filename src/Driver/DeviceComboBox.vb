' Provides a drop-down that lists the configured AlreVia device numbers and draws each one with a
' connection-type icon and its number in hex. The constructor runs Init, which fills the list
' through ReadDevices from AlreViaSystem.ConfiguredDevices, locks the style to an owner-drawn
' DropDownList and selects the first device. Each list item is a private DeviceEntry holding a
' device number and the connection type read when the list was built. DeviceNumber,
' SetDeviceNumber and the instance GetConnectionType all work through SelectedItem cast to
' DeviceEntry. The shadowed members hide the base settings that would break that contract from the
' designer and from code typed against this class.
Imports System.Drawing.Imaging
Namespace Driver

    <System.Drawing.ToolboxBitmap(GetType(DeviceComboBox), "DeviceComboBox.bmp")> _
    Partial Public Class DeviceComboBox
        Inherits System.Windows.Forms.ComboBox

#Region "Member hiding and overriding"
        ''' <summary>
        ''' Hidden because every entry must be a DeviceEntry: DeviceNumber, SetDeviceNumber,
        ''' ReadDevices and OnDrawItem all cast items to that type, and any other object would make
        ''' those casts throw.
        ''' </summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shadows ReadOnly Property Items() As System.Windows.Forms.ComboBox.ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property

        <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1801:ReviewUnusedParameters")> _
         <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shadows Property DrawMode() As System.Windows.Forms.DrawMode
            Get
                Return MyBase.DrawMode
            End Get
            Set(ByVal value As System.Windows.Forms.DrawMode)
                ' The setter ignores the value and always reapplies OwnerDrawFixed, so OnDrawItem
                ' keeps doing the drawing; the attribute silences the warning about the unused
                ' parameter.
                MyBase.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
            End Set
        End Property

        <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1801:ReviewUnusedParameters")> _
         <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shadows Property DropDownStyle() As System.Windows.Forms.ComboBoxStyle
            Get
                Return MyBase.DropDownStyle
            End Get
            Set(ByVal value As System.Windows.Forms.ComboBoxStyle)
                ' The setter ignores the value and always reapplies DropDownList, so a selection
                ' can only come from the list and never from typed text.
                MyBase.DropDownStyle = ComboBoxStyle.DropDownList
            End Set
        End Property

        ''' <summary>
        ''' Declared Shared and Shadows, so code typed against DeviceComboBox gets a constant here,
        ''' while code using a plain ComboBox reference still reaches the base member.
        ''' </summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Shared Shadows ReadOnly Property ValueMember() As String
            Get
                Return ""
            End Get
        End Property

        <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
       Public Shared Shadows ReadOnly Property Text() As String
            Get
                Return ""
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Determines whether the given device number (1..32) is USB
        ''' </summary>
        Public Shared Function IsUsbDeviceConnected(ByVal deviceNumber As Integer) As Boolean
            ' Only the native code 1 gives True and every other code gives False, unlike
            ' GetConnectionType, which also maps 11 to Usb.
            Select Case NativeMethods.GetConnectionType(deviceNumber)
                Case 1
                    Return True
                Case Else
                    Return False
            End Select

        End Function


        Public Function GetConnectionType() As DeviceConnectionType
            ' With no selection it returns Unknown instead of throwing; otherwise it asks the
            ' native layer again rather than using the type stored in the entry.
            If Me.SelectedItem Is Nothing Then
                Return Driver.DeviceConnectionType.Unknown
            Else
                Return GetConnectionType(CType(Me.SelectedItem, DeviceEntry).DeviceNumber)
            End If
        End Function

        ''' <summary>
        ''' Retrieves the connection type of the given device number.
        ''' </summary>
        ''' <param name="deviceNumber">The AlreVia device number (must be between 1 and 32).</param>
        Public Shared Function GetConnectionType(ByVal deviceNumber As Integer) As DeviceConnectionType
            ' Maps native codes to types: 0 gives Link, 1 or 11 gives Usb, 2 gives TcpIP, and any
            ' other code, such as 5, gives Unknown.
            Select Case NativeMethods.GetConnectionType(deviceNumber)
                Case 0
                    Return DeviceConnectionType.Link
                Case 1, 11
                    Return DeviceConnectionType.Usb
                Case 2
                    Return DeviceConnectionType.TcpIP
                Case Else
                    Return DeviceConnectionType.Unknown
            End Select
        End Function

        Public Sub New()
            MyBase.New()
            Me.Init()

        End Sub


        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), System.ComponentModel.Browsable(False)> _
        Private Class DeviceEntry
            ''' <summary>
            ''' Both fields are set only when ReadDevices builds the list, so the stored connection
            ''' type stays as it was until the next ReadDevices call.
            ''' </summary>
            Public DeviceNumber As Integer
            Public DeviceConnectionType As DeviceConnectionType
            Public Sub New(ByVal DeviceNo As Integer, ByVal DeviceConnectionType As DeviceConnectionType)
                Me.DeviceNumber = DeviceNo
                Me.DeviceConnectionType = DeviceConnectionType
            End Sub
        End Class

        ''' <summary>
        ''' Sets the AlreVia device number, which corresponds to this ComboBox
        ''' </summary>
        ''' <param name="deviceNumber">AlreVia device number (must be between 1 and 32)</param>
        ''' <returns>Returns <c>True</c> if the given device number is in the list of
        ''' available connections, and <c>False</c> if the device number is not present.</returns>
        Public Function SetDeviceNumber(ByVal deviceNumber As Integer) As Boolean
            ' Zero and negative numbers, including the -1 that DeviceNumber returns for no
            ' selection, return False without a scan; when nothing matches, the current selection
            ' is left unchanged.
            If deviceNumber > 0 Then
                For Each i As DeviceEntry In Me.Items()
                    If i.DeviceNumber = deviceNumber Then
                        Me.SelectedItem = i
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        ''' <summary>
        ''' Retrieves the AlreVia device number, <c>-1</c> if no device is selected.
        ''' </summary>
        ''' <returns>Returns the device number or <c>-1</c> if no device is selected.</returns>
        Public ReadOnly Property DeviceNumber() As Integer
            Get
                ' -1 marks no selection; SetDeviceNumber and ReadDevices treat numbers of zero or
                ' below as no device.
                If Me.SelectedItem Is Nothing Then Return -1
                Return DirectCast(Me.SelectedItem, DeviceEntry).DeviceNumber
            End Get
        End Property


        ''' <summary>
        ''' Rereads the available devices, keeps the currently selected device if it is still present. 
        ''' </summary>
        ''' <returns><c>True</c> if the current selection was kept, <c>False</c> if not.</returns>
        Public Function ReadDevices() As Boolean
            Dim oldDeviceNumber As Integer = -1

            ' Read before Items.Clear, because clearing the items also drops the selection.
            If Not Me.SelectedItem Is Nothing Then oldDeviceNumber = DirectCast(Me.SelectedItem, DeviceEntry).DeviceNumber

            ' BeginUpdate and EndUpdate hold back repainting while the list is emptied and
            ' refilled.
            Me.BeginUpdate()

            Me.Items.Clear()
            For Each deviceNo As Integer In AlreViaSystem.ConfiguredDevices
                ' Resolves to the Shared overload that takes a number, so the native layer is
                ' queried once per configured device while the list is built.
                Me.Items.Add(New DeviceEntry(deviceNo, Me.GetConnectionType(deviceNo)))
            Next

            Me.EndUpdate()
            ' AndAlso skips the reselect when nothing was selected. Example: if device 3 was
            ' selected and is still configured, it is reselected and True is returned; if it is
            ' gone, False is returned and nothing is selected.
            Return oldDeviceNumber > 0 AndAlso Me.SetDeviceNumber(oldDeviceNumber)
        End Function

        Private Sub Init()
            ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
            InitializeComponent()

            'Geräte einlesen
            ReadDevices()
            ' These are set through MyBase to bypass the shadowed setters. ItemHeight 18 leaves
            ' room for the 16-pixel-high white box that OnDrawItem draws at Top + 1.
            MyBase.DropDownStyle = ComboBoxStyle.DropDownList
            MyBase.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
            MyBase.ItemHeight = 18
            ' Selecting the first device means DeviceNumber gives -1 only when no devices are
            ' configured.
            If Me.Items.Count > 0 Then MyBase.SelectedIndex = 0
        End Sub

        Protected Overloads Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
            ' An index of -1 or one past the end of the list has no DeviceEntry to draw, so the
            ' method does nothing.
            If e.Index < 0 Or e.Index >= Me.Items.Count Then Exit Sub

            Dim isDisabled As Boolean = (e.State And DrawItemState.Disabled) <> 0
            ' The focus rectangle is drawn only when the item has focus and the system has not
            ' asked to hide focus cues.
            Dim hasFocus As Boolean = (((e.State And DrawItemState.Focus) <> 0) _
                                    AndAlso ((e.State And DrawItemState.NoFocusRect) = 0))
            Dim isSelected As Boolean = (e.State And DrawItemState.Selected) <> 0


            e.DrawBackground()

            If hasFocus Then
                e.DrawFocusRectangle()
            End If

            Dim entry As DeviceEntry = CType(Me.Items(e.Index), DeviceEntry)
            ' This brush and the ImageAttributes are created per call and disposed in Finally; the
            ' shared system brushes used below are never disposed.
            Dim foreColorBrush As New SolidBrush(Me.ForeColor)
            Dim imageAttributes As New ImageAttributes

            Try
                Dim textBrush As Brush = foreColorBrush

                If isDisabled Then
                    textBrush = Brushes.Gray
                Else
                    If isSelected Then
                        textBrush = SystemBrushes.HighlightText
                    End If
                    ' Enabled rows get a white 30x16 box behind the icon, so the icon keeps a
                    ' white background even when the row is highlighted.
                    e.Graphics.FillRectangle(Brushes.White, New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, 30, 16))


                End If
                ' The number is shown in hex at x = 40, so device 10 appears as "A" and device 32
                ' as "20".
                e.Graphics.DrawString(Hex(entry.DeviceNumber), Me.Font, textBrush, 40, e.Bounds.Top + 2)

                Dim deviceImage As Image = Nothing

                If isDisabled Then
                    ' Each colour output takes 0.33 of R, G and B plus 0.2 of alpha, and alpha is
                    ' scaled to 0.2. Example: an opaque red pixel (1,0,0,1) becomes grey
                    ' (0.53,0.53,0.53) at alpha 0.2.
                    Dim grayArray()() As Single = _
                    {New Single() {0.33F, 0.33F, 0.33F, 0, 0}, _
                     New Single() {0.33F, 0.33F, 0.33F, 0, 0}, _
                     New Single() {0.33F, 0.33F, 0.33F, 0, 0}, _
                     New Single() {0.2F, 0.2F, 0.2F, 0.2F, 0.2F}, _
                     New Single() {0, 0, 0, 0, 1}}

                    'create new color matrix by matrix
                    Dim grayClrMatrix As New ColorMatrix(grayArray)

                    'set the color from image attributes
                    imageAttributes.SetColorMatrix(grayClrMatrix)

                End If

                ' Chooses the ImageList icon by the stored type, indices 0 to 3; Unknown matches
                ' no case and gets no icon.
                Select Case entry.DeviceConnectionType
                    Case DeviceConnectionType.Link
                        deviceImage = Me.IL.Images(0)
                    Case DeviceConnectionType.Usb
                        deviceImage = Me.IL.Images(1)
                    Case DeviceConnectionType.UsbNotReady
                        deviceImage = Me.IL.Images(2)
                    Case DeviceConnectionType.TcpIP
                        deviceImage = Me.IL.Images(3)
                End Select

                If deviceImage IsNot Nothing Then
                    Dim recDest As New Rectangle(3, e.Bounds.Top + 1, deviceImage.Width, deviceImage.Height)
                    ' The icon is drawn at x = 3 at its own size; for enabled items
                    ' imageAttributes has no matrix, so the colours are unchanged.
                    e.Graphics.DrawImage(deviceImage, recDest, 0.0F, 0.0F, CSng(deviceImage.Width), CSng(deviceImage.Height), GraphicsUnit.Pixel, imageAttributes)
                    ' The image list hands out a new copy of the image on each call.
                    deviceImage.Dispose()
                End If
            Finally
                foreColorBrush.Dispose()
                imageAttributes.Dispose()
            End Try


        End Sub

    End Class
End Namespace
