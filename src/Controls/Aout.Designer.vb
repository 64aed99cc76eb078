Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Aout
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.AoutKanal8 = New AlreVia.Controls.AnalogIoChannel()
        Me.AoutKanal7 = New AlreVia.Controls.AnalogIoChannel()
        Me.AoutKanal6 = New AlreVia.Controls.AnalogIoChannel()
        Me.AoutKanal5 = New AlreVia.Controls.AnalogIoChannel()
        Me.AoutKanal4 = New AlreVia.Controls.AnalogIoChannel()
        Me.AoutKanal3 = New AlreVia.Controls.AnalogIoChannel()
        Me.AoutKanal2 = New AlreVia.Controls.AnalogIoChannel()
        Me.AoutKanal1 = New AlreVia.Controls.AnalogIoChannel()
        Me.DigitsLabel1 = New System.Windows.Forms.Label()
        Me.VoltageLabel1 = New System.Windows.Forms.Label()
        Me.ChannelLabel1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.AoutKanal8)
        Me.GroupBox1.Controls.Add(Me.AoutKanal7)
        Me.GroupBox1.Controls.Add(Me.AoutKanal6)
        Me.GroupBox1.Controls.Add(Me.AoutKanal5)
        Me.GroupBox1.Controls.Add(Me.AoutKanal4)
        Me.GroupBox1.Controls.Add(Me.AoutKanal3)
        Me.GroupBox1.Controls.Add(Me.AoutKanal2)
        Me.GroupBox1.Controls.Add(Me.AoutKanal1)
        Me.GroupBox1.Controls.Add(Me.DigitsLabel1)
        Me.GroupBox1.Controls.Add(Me.VoltageLabel1)
        Me.GroupBox1.Controls.Add(Me.ChannelLabel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(602, 84)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "AOUT 16-BIT"
        '
        'AoutKanal8
        '
        Me.AoutKanal8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal8.ChannelNumber = 8
        Me.AoutKanal8.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal8.Location = New System.Drawing.Point(529, 14)
        Me.AoutKanal8.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal8.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal8.Name = "AoutKanal8"
        Me.AoutKanal8.NumberOfDecimalPlaces = 5
        Me.AoutKanal8.OrdinalNumber = 8
        Me.AoutKanal8.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal8.PgaGain = 1
        Me.AoutKanal8.ResolutionInBit = 16
        Me.AoutKanal8.ResolutionInBitToDisplay = 16
        Me.AoutKanal8.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal8.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal8.TabIndex = 7
        Me.AoutKanal8.UpdateViewBySetValueOnly = True
        Me.AoutKanal8.ValueInDigits = 0
        Me.AoutKanal8.VoltageDivider = 1.0R
        Me.AoutKanal8.VoltageRange = 10.0R
        '
        'AoutKanal7
        '
        Me.AoutKanal7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal7.ChannelNumber = 7
        Me.AoutKanal7.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal7.Location = New System.Drawing.Point(461, 14)
        Me.AoutKanal7.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal7.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal7.Name = "AoutKanal7"
        Me.AoutKanal7.NumberOfDecimalPlaces = 5
        Me.AoutKanal7.OrdinalNumber = 7
        Me.AoutKanal7.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal7.PgaGain = 1
        Me.AoutKanal7.ResolutionInBit = 16
        Me.AoutKanal7.ResolutionInBitToDisplay = 16
        Me.AoutKanal7.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal7.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal7.TabIndex = 6
        Me.AoutKanal7.UpdateViewBySetValueOnly = True
        Me.AoutKanal7.ValueInDigits = 0
        Me.AoutKanal7.VoltageDivider = 1.0R
        Me.AoutKanal7.VoltageRange = 10.0R
        '
        'AoutKanal6
        '
        Me.AoutKanal6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal6.ChannelNumber = 6
        Me.AoutKanal6.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal6.Location = New System.Drawing.Point(393, 14)
        Me.AoutKanal6.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal6.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal6.Name = "AoutKanal6"
        Me.AoutKanal6.NumberOfDecimalPlaces = 5
        Me.AoutKanal6.OrdinalNumber = 6
        Me.AoutKanal6.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal6.PgaGain = 1
        Me.AoutKanal6.ResolutionInBit = 16
        Me.AoutKanal6.ResolutionInBitToDisplay = 16
        Me.AoutKanal6.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal6.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal6.TabIndex = 5
        Me.AoutKanal6.UpdateViewBySetValueOnly = True
        Me.AoutKanal6.ValueInDigits = 0
        Me.AoutKanal6.VoltageDivider = 1.0R
        Me.AoutKanal6.VoltageRange = 10.0R
        '
        'AoutKanal5
        '
        Me.AoutKanal5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal5.ChannelNumber = 5
        Me.AoutKanal5.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal5.Location = New System.Drawing.Point(325, 14)
        Me.AoutKanal5.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal5.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal5.Name = "AoutKanal5"
        Me.AoutKanal5.NumberOfDecimalPlaces = 5
        Me.AoutKanal5.OrdinalNumber = 5
        Me.AoutKanal5.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal5.PgaGain = 1
        Me.AoutKanal5.ResolutionInBit = 16
        Me.AoutKanal5.ResolutionInBitToDisplay = 16
        Me.AoutKanal5.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal5.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal5.TabIndex = 4
        Me.AoutKanal5.UpdateViewBySetValueOnly = True
        Me.AoutKanal5.ValueInDigits = 0
        Me.AoutKanal5.VoltageDivider = 1.0R
        Me.AoutKanal5.VoltageRange = 10.0R
        '
        'AoutKanal4
        '
        Me.AoutKanal4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal4.ChannelNumber = 4
        Me.AoutKanal4.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal4.Location = New System.Drawing.Point(257, 14)
        Me.AoutKanal4.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal4.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal4.Name = "AoutKanal4"
        Me.AoutKanal4.NumberOfDecimalPlaces = 5
        Me.AoutKanal4.OrdinalNumber = 4
        Me.AoutKanal4.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal4.PgaGain = 1
        Me.AoutKanal4.ResolutionInBit = 16
        Me.AoutKanal4.ResolutionInBitToDisplay = 16
        Me.AoutKanal4.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal4.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal4.TabIndex = 3
        Me.AoutKanal4.UpdateViewBySetValueOnly = True
        Me.AoutKanal4.ValueInDigits = 0
        Me.AoutKanal4.VoltageDivider = 1.0R
        Me.AoutKanal4.VoltageRange = 10.0R
        '
        'AoutKanal3
        '
        Me.AoutKanal3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal3.ChannelNumber = 3
        Me.AoutKanal3.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal3.Location = New System.Drawing.Point(189, 14)
        Me.AoutKanal3.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal3.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal3.Name = "AoutKanal3"
        Me.AoutKanal3.NumberOfDecimalPlaces = 5
        Me.AoutKanal3.OrdinalNumber = 3
        Me.AoutKanal3.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal3.PgaGain = 1
        Me.AoutKanal3.ResolutionInBit = 16
        Me.AoutKanal3.ResolutionInBitToDisplay = 16
        Me.AoutKanal3.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal3.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal3.TabIndex = 2
        Me.AoutKanal3.UpdateViewBySetValueOnly = True
        Me.AoutKanal3.ValueInDigits = 0
        Me.AoutKanal3.VoltageDivider = 1.0R
        Me.AoutKanal3.VoltageRange = 10.0R
        '
        'AoutKanal2
        '
        Me.AoutKanal2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal2.ChannelNumber = 2
        Me.AoutKanal2.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal2.Location = New System.Drawing.Point(121, 14)
        Me.AoutKanal2.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal2.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal2.Name = "AoutKanal2"
        Me.AoutKanal2.NumberOfDecimalPlaces = 5
        Me.AoutKanal2.OrdinalNumber = 2
        Me.AoutKanal2.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal2.PgaGain = 1
        Me.AoutKanal2.ResolutionInBit = 16
        Me.AoutKanal2.ResolutionInBitToDisplay = 16
        Me.AoutKanal2.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal2.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal2.TabIndex = 1
        Me.AoutKanal2.UpdateViewBySetValueOnly = True
        Me.AoutKanal2.ValueInDigits = 0
        Me.AoutKanal2.VoltageDivider = 1.0R
        Me.AoutKanal2.VoltageRange = 10.0R
        '
        'AoutKanal1
        '
        Me.AoutKanal1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AoutKanal1.ChannelNumber = 1
        Me.AoutKanal1.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.AoutKanal1.Location = New System.Drawing.Point(53, 14)
        Me.AoutKanal1.MaximumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal1.MinimumSize = New System.Drawing.Size(68, 65)
        Me.AoutKanal1.Name = "AoutKanal1"
        Me.AoutKanal1.NumberOfDecimalPlaces = 5
        Me.AoutKanal1.OrdinalNumber = 1
        Me.AoutKanal1.Padding = New System.Windows.Forms.Padding(3)
        Me.AoutKanal1.PgaGain = 1
        Me.AoutKanal1.ResolutionInBit = 16
        Me.AoutKanal1.ResolutionInBitToDisplay = 16
        Me.AoutKanal1.Size = New System.Drawing.Size(68, 65)
        Me.AoutKanal1.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.AoutKanal1.TabIndex = 0
        Me.AoutKanal1.UpdateViewBySetValueOnly = True
        Me.AoutKanal1.ValueInDigits = 0
        Me.AoutKanal1.VoltageDivider = 1.0R
        Me.AoutKanal1.VoltageRange = 10.0R
        '
        'DigitsLabel1
        '
        Me.DigitsLabel1.AutoSize = True
        Me.DigitsLabel1.Location = New System.Drawing.Point(6, 59)
        Me.DigitsLabel1.Name = "DigitsLabel1"
        Me.DigitsLabel1.Size = New System.Drawing.Size(33, 13)
        Me.DigitsLabel1.TabIndex = 16
        Me.DigitsLabel1.Text = "Digits"
        '
        'VoltageLabel1
        '
        Me.VoltageLabel1.AutoSize = True
        Me.VoltageLabel1.Location = New System.Drawing.Point(6, 36)
        Me.VoltageLabel1.Name = "VoltageLabel1"
        Me.VoltageLabel1.Size = New System.Drawing.Size(43, 13)
        Me.VoltageLabel1.TabIndex = 15
        Me.VoltageLabel1.Text = "Voltage"
        '
        'ChannelLabel1
        '
        Me.ChannelLabel1.AutoSize = True
        Me.ChannelLabel1.Location = New System.Drawing.Point(6, 17)
        Me.ChannelLabel1.Name = "ChannelLabel1"
        Me.ChannelLabel1.Size = New System.Drawing.Size(46, 13)
        Me.ChannelLabel1.TabIndex = 17
        Me.ChannelLabel1.Text = "Channel"
        '
        'Aout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximumSize = New System.Drawing.Size(602, 500)
        Me.MinimumSize = New System.Drawing.Size(602, 50)
        Me.Name = "Aout"
        Me.Size = New System.Drawing.Size(602, 84)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AoutKanal4 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AoutKanal3 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AoutKanal2 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AoutKanal1 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents DigitsLabel1 As System.Windows.Forms.Label
    Friend WithEvents VoltageLabel1 As System.Windows.Forms.Label
    Friend WithEvents ChannelLabel1 As System.Windows.Forms.Label
    Friend WithEvents AoutKanal8 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AoutKanal7 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AoutKanal6 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents AoutKanal5 As AlreVia.Controls.AnalogIoChannel

End Class
End Namespace
