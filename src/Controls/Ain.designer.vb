Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ain
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DigitsLabel2 = New System.Windows.Forms.Label
        Me.VoltageLabel2 = New System.Windows.Forms.Label
        Me.ChannelLabel2 = New System.Windows.Forms.Label
        Me.DigitsLabel1 = New System.Windows.Forms.Label
        Me.VoltageLabel1 = New System.Windows.Forms.Label
        Me.ChannelLabel1 = New System.Windows.Forms.Label
        Me.AinKanal16 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal14 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal12 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal10 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal8 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal6 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal4 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal2 = New AlreVia.Controls.AnalogIoChannel
        Me.Line3D1 = New AlreVia.Controls.Line3D
        Me.AinKanal15 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal13 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal11 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal9 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal7 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal5 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal3 = New AlreVia.Controls.AnalogIoChannel
        Me.AinKanal1 = New AlreVia.Controls.AnalogIoChannel
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.AinKanal16)
        Me.GroupBox1.Controls.Add(Me.AinKanal14)
        Me.GroupBox1.Controls.Add(Me.AinKanal12)
        Me.GroupBox1.Controls.Add(Me.AinKanal10)
        Me.GroupBox1.Controls.Add(Me.AinKanal8)
        Me.GroupBox1.Controls.Add(Me.AinKanal6)
        Me.GroupBox1.Controls.Add(Me.AinKanal4)
        Me.GroupBox1.Controls.Add(Me.AinKanal2)
        Me.GroupBox1.Controls.Add(Me.DigitsLabel2)
        Me.GroupBox1.Controls.Add(Me.VoltageLabel2)
        Me.GroupBox1.Controls.Add(Me.ChannelLabel2)
        Me.GroupBox1.Controls.Add(Me.Line3D1)
        Me.GroupBox1.Controls.Add(Me.AinKanal15)
        Me.GroupBox1.Controls.Add(Me.AinKanal13)
        Me.GroupBox1.Controls.Add(Me.AinKanal11)
        Me.GroupBox1.Controls.Add(Me.AinKanal9)
        Me.GroupBox1.Controls.Add(Me.AinKanal7)
        Me.GroupBox1.Controls.Add(Me.AinKanal5)
        Me.GroupBox1.Controls.Add(Me.AinKanal3)
        Me.GroupBox1.Controls.Add(Me.AinKanal1)
        Me.GroupBox1.Controls.Add(Me.DigitsLabel1)
        Me.GroupBox1.Controls.Add(Me.VoltageLabel1)
        Me.GroupBox1.Controls.Add(Me.ChannelLabel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(602, 161)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "AIN"
        '
        'DigitsLabel2
        '
        Me.DigitsLabel2.AutoSize = True
        Me.DigitsLabel2.Location = New System.Drawing.Point(6, 136)
        Me.DigitsLabel2.Name = "DigitsLabel2"
        Me.DigitsLabel2.Size = New System.Drawing.Size(33, 13)
        Me.DigitsLabel2.TabIndex = 22
        Me.DigitsLabel2.Text = "Digits"
        '
        'VoltageLabel2
        '
        Me.VoltageLabel2.AutoSize = True
        Me.VoltageLabel2.Location = New System.Drawing.Point(6, 113)
        Me.VoltageLabel2.Name = "VoltageLabel2"
        Me.VoltageLabel2.Size = New System.Drawing.Size(43, 13)
        Me.VoltageLabel2.TabIndex = 21
        Me.VoltageLabel2.Text = "Voltage"
        '
        'ChannelLabel2
        '
        Me.ChannelLabel2.AutoSize = True
        Me.ChannelLabel2.Location = New System.Drawing.Point(6, 94)
        Me.ChannelLabel2.Name = "ChannelLabel2"
        Me.ChannelLabel2.Size = New System.Drawing.Size(46, 13)
        Me.ChannelLabel2.TabIndex = 20
        Me.ChannelLabel2.Text = "Channel"
        '
        'DigitsLabel1
        '
        Me.DigitsLabel1.AutoSize = True
        Me.DigitsLabel1.Location = New System.Drawing.Point(6, 59)
        Me.DigitsLabel1.Name = "DigitsLabel1"
        Me.DigitsLabel1.Size = New System.Drawing.Size(33, 13)
        Me.DigitsLabel1.TabIndex = 18
        Me.DigitsLabel1.Text = "Digits"
        '
        'VoltageLabel1
        '
        Me.VoltageLabel1.AutoSize = True
        Me.VoltageLabel1.Location = New System.Drawing.Point(6, 36)
        Me.VoltageLabel1.Name = "VoltageLabel1"
        Me.VoltageLabel1.Size = New System.Drawing.Size(43, 13)
        Me.VoltageLabel1.TabIndex = 17
        Me.VoltageLabel1.Text = "Voltage"
        '
        'ChannelLabel1
        '
        Me.ChannelLabel1.AutoSize = True
        Me.ChannelLabel1.Location = New System.Drawing.Point(6, 17)
        Me.ChannelLabel1.Name = "ChannelLabel1"
        Me.ChannelLabel1.Size = New System.Drawing.Size(46, 13)
        Me.ChannelLabel1.TabIndex = 16
        Me.ChannelLabel1.Text = "Channel"
        '
        'AinKanal16
        '
        Me.AinKanal16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal16.ChannelNumber = 16
        Me.AinKanal16.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal16.Location = New System.Drawing.Point(529, 91)
        Me.AinKanal16.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal16.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal16.Name = "AinKanal16"
        Me.AinKanal16.NumberOfDecimalPlaces = 5
        Me.AinKanal16.OrdinalNumber = 16
        Me.AinKanal16.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal16.PgaGain = 1
        Me.AinKanal16.ResolutionInBit = 16
        Me.AinKanal16.ResolutionInBitToDisplay = 16
        Me.AinKanal16.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal16.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal16.TabIndex = 15
        Me.AinKanal16.TabStop = False
        Me.AinKanal16.UpdateViewBySetValueOnly = True
        Me.AinKanal16.ValueInDigits = 0
        Me.AinKanal16.VoltageDivider = 1
        Me.AinKanal16.VoltageRange = 10
        '
        'AinKanal14
        '
        Me.AinKanal14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal14.ChannelNumber = 14
        Me.AinKanal14.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal14.Location = New System.Drawing.Point(461, 91)
        Me.AinKanal14.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal14.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal14.Name = "AinKanal14"
        Me.AinKanal14.NumberOfDecimalPlaces = 5
        Me.AinKanal14.OrdinalNumber = 15
        Me.AinKanal14.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal14.PgaGain = 1
        Me.AinKanal14.ResolutionInBit = 16
        Me.AinKanal14.ResolutionInBitToDisplay = 16
        Me.AinKanal14.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal14.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal14.TabIndex = 13
        Me.AinKanal14.TabStop = False
        Me.AinKanal14.UpdateViewBySetValueOnly = True
        Me.AinKanal14.ValueInDigits = 0
        Me.AinKanal14.VoltageDivider = 1
        Me.AinKanal14.VoltageRange = 10
        '
        'AinKanal12
        '
        Me.AinKanal12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal12.ChannelNumber = 12
        Me.AinKanal12.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal12.Location = New System.Drawing.Point(393, 91)
        Me.AinKanal12.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal12.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal12.Name = "AinKanal12"
        Me.AinKanal12.NumberOfDecimalPlaces = 5
        Me.AinKanal12.OrdinalNumber = 14
        Me.AinKanal12.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal12.PgaGain = 1
        Me.AinKanal12.ResolutionInBit = 16
        Me.AinKanal12.ResolutionInBitToDisplay = 16
        Me.AinKanal12.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal12.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal12.TabIndex = 11
        Me.AinKanal12.TabStop = False
        Me.AinKanal12.UpdateViewBySetValueOnly = True
        Me.AinKanal12.ValueInDigits = 0
        Me.AinKanal12.VoltageDivider = 1
        Me.AinKanal12.VoltageRange = 10
        '
        'AinKanal10
        '
        Me.AinKanal10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal10.ChannelNumber = 10
        Me.AinKanal10.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal10.Location = New System.Drawing.Point(325, 91)
        Me.AinKanal10.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal10.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal10.Name = "AinKanal10"
        Me.AinKanal10.NumberOfDecimalPlaces = 5
        Me.AinKanal10.OrdinalNumber = 13
        Me.AinKanal10.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal10.PgaGain = 1
        Me.AinKanal10.ResolutionInBit = 16
        Me.AinKanal10.ResolutionInBitToDisplay = 16
        Me.AinKanal10.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal10.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal10.TabIndex = 9
        Me.AinKanal10.TabStop = False
        Me.AinKanal10.UpdateViewBySetValueOnly = True
        Me.AinKanal10.ValueInDigits = 0
        Me.AinKanal10.VoltageDivider = 1
        Me.AinKanal10.VoltageRange = 10
        '
        'AinKanal8
        '
        Me.AinKanal8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal8.ChannelNumber = 8
        Me.AinKanal8.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal8.Location = New System.Drawing.Point(257, 91)
        Me.AinKanal8.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal8.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal8.Name = "AinKanal8"
        Me.AinKanal8.NumberOfDecimalPlaces = 5
        Me.AinKanal8.OrdinalNumber = 12
        Me.AinKanal8.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal8.PgaGain = 1
        Me.AinKanal8.ResolutionInBit = 16
        Me.AinKanal8.ResolutionInBitToDisplay = 16
        Me.AinKanal8.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal8.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal8.TabIndex = 7
        Me.AinKanal8.TabStop = False
        Me.AinKanal8.UpdateViewBySetValueOnly = True
        Me.AinKanal8.ValueInDigits = 0
        Me.AinKanal8.VoltageDivider = 1
        Me.AinKanal8.VoltageRange = 10
        '
        'AinKanal6
        '
        Me.AinKanal6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal6.ChannelNumber = 6
        Me.AinKanal6.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal6.Location = New System.Drawing.Point(189, 91)
        Me.AinKanal6.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal6.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal6.Name = "AinKanal6"
        Me.AinKanal6.NumberOfDecimalPlaces = 5
        Me.AinKanal6.OrdinalNumber = 11
        Me.AinKanal6.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal6.PgaGain = 1
        Me.AinKanal6.ResolutionInBit = 16
        Me.AinKanal6.ResolutionInBitToDisplay = 16
        Me.AinKanal6.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal6.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal6.TabIndex = 5
        Me.AinKanal6.TabStop = False
        Me.AinKanal6.UpdateViewBySetValueOnly = True
        Me.AinKanal6.ValueInDigits = 0
        Me.AinKanal6.VoltageDivider = 1
        Me.AinKanal6.VoltageRange = 10
        '
        'AinKanal4
        '
        Me.AinKanal4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal4.ChannelNumber = 4
        Me.AinKanal4.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal4.Location = New System.Drawing.Point(121, 91)
        Me.AinKanal4.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal4.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal4.Name = "AinKanal4"
        Me.AinKanal4.NumberOfDecimalPlaces = 5
        Me.AinKanal4.OrdinalNumber = 10
        Me.AinKanal4.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal4.PgaGain = 1
        Me.AinKanal4.ResolutionInBit = 16
        Me.AinKanal4.ResolutionInBitToDisplay = 16
        Me.AinKanal4.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal4.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal4.TabIndex = 3
        Me.AinKanal4.TabStop = False
        Me.AinKanal4.UpdateViewBySetValueOnly = True
        Me.AinKanal4.ValueInDigits = 0
        Me.AinKanal4.VoltageDivider = 1
        Me.AinKanal4.VoltageRange = 10
        '
        'AinKanal2
        '
        Me.AinKanal2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal2.ChannelNumber = 2
        Me.AinKanal2.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal2.Location = New System.Drawing.Point(53, 91)
        Me.AinKanal2.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal2.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal2.Name = "AinKanal2"
        Me.AinKanal2.NumberOfDecimalPlaces = 5
        Me.AinKanal2.OrdinalNumber = 9
        Me.AinKanal2.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal2.PgaGain = 1
        Me.AinKanal2.ResolutionInBit = 16
        Me.AinKanal2.ResolutionInBitToDisplay = 16
        Me.AinKanal2.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal2.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal2.TabIndex = 1
        Me.AinKanal2.TabStop = False
        Me.AinKanal2.UpdateViewBySetValueOnly = True
        Me.AinKanal2.ValueInDigits = 0
        Me.AinKanal2.VoltageDivider = 1
        Me.AinKanal2.VoltageRange = 10
        '
        'Line3D1
        '
        Me.Line3D1.Location = New System.Drawing.Point(9, 77)
        Me.Line3D1.Name = "Line3D1"
        Me.Line3D1.Size = New System.Drawing.Size(585, 16)
        Me.Line3D1.TabIndex = 19
        Me.Line3D1.TabStop = False
        Me.Line3D1.Text = "Line3D1"
        '
        'AinKanal15
        '
        Me.AinKanal15.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal15.ChannelNumber = 15
        Me.AinKanal15.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal15.Location = New System.Drawing.Point(529, 14)
        Me.AinKanal15.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal15.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal15.Name = "AinKanal15"
        Me.AinKanal15.NumberOfDecimalPlaces = 5
        Me.AinKanal15.OrdinalNumber = 8
        Me.AinKanal15.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal15.PgaGain = 1
        Me.AinKanal15.ResolutionInBit = 16
        Me.AinKanal15.ResolutionInBitToDisplay = 16
        Me.AinKanal15.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal15.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal15.TabIndex = 14
        Me.AinKanal15.TabStop = False
        Me.AinKanal15.UpdateViewBySetValueOnly = True
        Me.AinKanal15.ValueInDigits = 0
        Me.AinKanal15.VoltageDivider = 1
        Me.AinKanal15.VoltageRange = 10
        '
        'AinKanal13
        '
        Me.AinKanal13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal13.ChannelNumber = 13
        Me.AinKanal13.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal13.Location = New System.Drawing.Point(461, 14)
        Me.AinKanal13.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal13.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal13.Name = "AinKanal13"
        Me.AinKanal13.NumberOfDecimalPlaces = 5
        Me.AinKanal13.OrdinalNumber = 7
        Me.AinKanal13.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal13.PgaGain = 1
        Me.AinKanal13.ResolutionInBit = 16
        Me.AinKanal13.ResolutionInBitToDisplay = 16
        Me.AinKanal13.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal13.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal13.TabIndex = 12
        Me.AinKanal13.TabStop = False
        Me.AinKanal13.UpdateViewBySetValueOnly = True
        Me.AinKanal13.ValueInDigits = 0
        Me.AinKanal13.VoltageDivider = 1
        Me.AinKanal13.VoltageRange = 10
        '
        'AinKanal11
        '
        Me.AinKanal11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal11.ChannelNumber = 11
        Me.AinKanal11.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal11.Location = New System.Drawing.Point(393, 14)
        Me.AinKanal11.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal11.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal11.Name = "AinKanal11"
        Me.AinKanal11.NumberOfDecimalPlaces = 5
        Me.AinKanal11.OrdinalNumber = 6
        Me.AinKanal11.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal11.PgaGain = 1
        Me.AinKanal11.ResolutionInBit = 16
        Me.AinKanal11.ResolutionInBitToDisplay = 16
        Me.AinKanal11.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal11.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal11.TabIndex = 10
        Me.AinKanal11.TabStop = False
        Me.AinKanal11.UpdateViewBySetValueOnly = True
        Me.AinKanal11.ValueInDigits = 0
        Me.AinKanal11.VoltageDivider = 1
        Me.AinKanal11.VoltageRange = 10
        '
        'AinKanal9
        '
        Me.AinKanal9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal9.ChannelNumber = 9
        Me.AinKanal9.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal9.Location = New System.Drawing.Point(325, 14)
        Me.AinKanal9.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal9.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal9.Name = "AinKanal9"
        Me.AinKanal9.NumberOfDecimalPlaces = 5
        Me.AinKanal9.OrdinalNumber = 5
        Me.AinKanal9.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal9.PgaGain = 1
        Me.AinKanal9.ResolutionInBit = 16
        Me.AinKanal9.ResolutionInBitToDisplay = 16
        Me.AinKanal9.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal9.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal9.TabIndex = 8
        Me.AinKanal9.TabStop = False
        Me.AinKanal9.UpdateViewBySetValueOnly = True
        Me.AinKanal9.ValueInDigits = 0
        Me.AinKanal9.VoltageDivider = 1
        Me.AinKanal9.VoltageRange = 10
        '
        'AinKanal7
        '
        Me.AinKanal7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal7.ChannelNumber = 7
        Me.AinKanal7.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal7.Location = New System.Drawing.Point(257, 14)
        Me.AinKanal7.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal7.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal7.Name = "AinKanal7"
        Me.AinKanal7.NumberOfDecimalPlaces = 5
        Me.AinKanal7.OrdinalNumber = 4
        Me.AinKanal7.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal7.PgaGain = 1
        Me.AinKanal7.ResolutionInBit = 16
        Me.AinKanal7.ResolutionInBitToDisplay = 16
        Me.AinKanal7.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal7.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal7.TabIndex = 6
        Me.AinKanal7.TabStop = False
        Me.AinKanal7.UpdateViewBySetValueOnly = True
        Me.AinKanal7.ValueInDigits = 0
        Me.AinKanal7.VoltageDivider = 1
        Me.AinKanal7.VoltageRange = 10
        '
        'AinKanal5
        '
        Me.AinKanal5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal5.ChannelNumber = 5
        Me.AinKanal5.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal5.Location = New System.Drawing.Point(189, 14)
        Me.AinKanal5.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal5.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal5.Name = "AinKanal5"
        Me.AinKanal5.NumberOfDecimalPlaces = 5
        Me.AinKanal5.OrdinalNumber = 3
        Me.AinKanal5.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal5.PgaGain = 1
        Me.AinKanal5.ResolutionInBit = 16
        Me.AinKanal5.ResolutionInBitToDisplay = 16
        Me.AinKanal5.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal5.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal5.TabIndex = 4
        Me.AinKanal5.TabStop = False
        Me.AinKanal5.UpdateViewBySetValueOnly = True
        Me.AinKanal5.ValueInDigits = 0
        Me.AinKanal5.VoltageDivider = 1
        Me.AinKanal5.VoltageRange = 10
        '
        'AinKanal3
        '
        Me.AinKanal3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal3.ChannelNumber = 3
        Me.AinKanal3.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal3.Location = New System.Drawing.Point(121, 14)
        Me.AinKanal3.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal3.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal3.Name = "AinKanal3"
        Me.AinKanal3.NumberOfDecimalPlaces = 5
        Me.AinKanal3.OrdinalNumber = 2
        Me.AinKanal3.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal3.PgaGain = 1
        Me.AinKanal3.ResolutionInBit = 16
        Me.AinKanal3.ResolutionInBitToDisplay = 16
        Me.AinKanal3.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal3.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal3.TabIndex = 2
        Me.AinKanal3.TabStop = False
        Me.AinKanal3.UpdateViewBySetValueOnly = True
        Me.AinKanal3.ValueInDigits = 0
        Me.AinKanal3.VoltageDivider = 1
        Me.AinKanal3.VoltageRange = 10
        '
        'AinKanal1
        '
        Me.AinKanal1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AinKanal1.ChannelNumber = 1
        Me.AinKanal1.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Input
        Me.AinKanal1.Location = New System.Drawing.Point(53, 14)
        Me.AinKanal1.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal1.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AinKanal1.Name = "AinKanal1"
        Me.AinKanal1.NumberOfDecimalPlaces = 5
        Me.AinKanal1.OrdinalNumber = 1
        Me.AinKanal1.Padding = New System.Windows.Forms.Padding(3)
        Me.AinKanal1.PgaGain = 1
        Me.AinKanal1.ResolutionInBit = 16
        Me.AinKanal1.ResolutionInBitToDisplay = 16
        Me.AinKanal1.Size = New System.Drawing.Size(68, 65)
        Me.AinKanal1.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AinKanal1.TabIndex = 0
        Me.AinKanal1.TabStop = False
        Me.AinKanal1.UpdateViewBySetValueOnly = True
        Me.AinKanal1.ValueInDigits = 0
        Me.AinKanal1.VoltageDivider = 1
        Me.AinKanal1.VoltageRange = 10
        '
        'Ain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximumSize = New System.Drawing.Size(602, 500)
        Me.MinimumSize = New System.Drawing.Size(602, 50)
        Me.Name = "Ain"
        Me.Size = New System.Drawing.Size(602, 161)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DigitsLabel1 As System.Windows.Forms.Label
    Friend WithEvents VoltageLabel1 As System.Windows.Forms.Label
    Friend WithEvents ChannelLabel1 As System.Windows.Forms.Label
    Friend WithEvents DigitsLabel2 As System.Windows.Forms.Label
    Friend WithEvents VoltageLabel2 As System.Windows.Forms.Label
    Friend WithEvents ChannelLabel2 As System.Windows.Forms.Label
    Friend WithEvents AinKanal7 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal5 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal3 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal1 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal15 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal13 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal11 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal9 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal16 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal14 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal12 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal10 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal8 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal6 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal4 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AinKanal2 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents Line3D1 As AlreVia.Controls.Line3D
End Class
End Namespace
