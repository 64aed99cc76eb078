Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HauptForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                alreviaController.Dispose()
            End If
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HauptForm))
        Me.HauptFormMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.BootToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemInfoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtensionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemLine1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CounterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PWMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SSIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComparatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalogInputsPGAGainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalogInputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalogOutputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RestoreCalibrationDataFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WriteCalibrationDataToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.InfoToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Ain = New AlreVia.Controls.Ain()
        Me.Aout = New AlreVia.Controls.Aout()
        Me.DioLight16 = New AlreVia.Controls.DioLight16()
        Me.Dio32 = New AlreVia.Controls.Dio32()
        Me.FLPXA20 = New System.Windows.Forms.FlowLayoutPanel()
        Me.GBXA20Aout12Bit = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Aout4 = New AlreVia.Controls.Aio()
        Me.Aout3 = New AlreVia.Controls.Aio()
        Me.GBXA20Dio8 = New System.Windows.Forms.GroupBox()
        Me.Dio8_Nibble1_XA20 = New AlreVia.Controls.Dio4()
        Me.Dio8_Nibble0_XA20 = New AlreVia.Controls.Dio4()
        Me.AlreViaSystem = New AlreVia.Driver.AlreViaSystem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HauptFormMenuStrip.SuspendLayout()
        Me.InfoStatusStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FLPXA20.SuspendLayout()
        Me.GBXA20Aout12Bit.SuspendLayout()
        Me.GBXA20Dio8.SuspendLayout()
        Me.SuspendLayout()
        '
        'HauptFormMenuStrip
        '
        Me.HauptFormMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BootToolStripMenuItem1, Me.ExtensionsToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.CalibrationToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.HauptFormMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.HauptFormMenuStrip.Name = "HauptFormMenuStrip"
        Me.HauptFormMenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HauptFormMenuStrip.Size = New System.Drawing.Size(624, 24)
        Me.HauptFormMenuStrip.TabIndex = 0
        Me.HauptFormMenuStrip.Text = "MenuStrip1"
        '
        'BootToolStripMenuItem1
        '
        Me.BootToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BootToolStripMenuItem, Me.SystemInfoToolStripMenuItem1})
        Me.BootToolStripMenuItem1.Name = "BootToolStripMenuItem1"
        Me.BootToolStripMenuItem1.Size = New System.Drawing.Size(57, 20)
        Me.BootToolStripMenuItem1.Text = "&System"
        '
        'BootToolStripMenuItem
        '
        Me.BootToolStripMenuItem.Name = "BootToolStripMenuItem"
        Me.BootToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.BootToolStripMenuItem.Text = "&Boot..."
        '
        'SystemInfoToolStripMenuItem1
        '
        Me.SystemInfoToolStripMenuItem1.Name = "SystemInfoToolStripMenuItem1"
        Me.SystemInfoToolStripMenuItem1.Size = New System.Drawing.Size(108, 22)
        Me.SystemInfoToolStripMenuItem1.Text = "&Info..."
        '
        'ExtensionsToolStripMenuItem
        '
        Me.ExtensionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageToolStripMenuItem, Me.ToolStripMenuItemLine1, Me.DioToolStripMenuItem, Me.CounterToolStripMenuItem, Me.PWMToolStripMenuItem, Me.SSIToolStripMenuItem, Me.RSToolStripMenuItem, Me.CANToolStripMenuItem, Me.ComparatorToolStripMenuItem})
        Me.ExtensionsToolStripMenuItem.Name = "ExtensionsToolStripMenuItem"
        Me.ExtensionsToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.ExtensionsToolStripMenuItem.Text = "&Extensions"
        '
        'ManageToolStripMenuItem
        '
        Me.ManageToolStripMenuItem.Name = "ManageToolStripMenuItem"
        Me.ManageToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ManageToolStripMenuItem.Text = "&Manage..."
        '
        'ToolStripMenuItemLine1
        '
        Me.ToolStripMenuItemLine1.Name = "ToolStripMenuItemLine1"
        Me.ToolStripMenuItemLine1.Size = New System.Drawing.Size(144, 6)
        '
        'DioToolStripMenuItem
        '
        Me.DioToolStripMenuItem.Enabled = False
        Me.DioToolStripMenuItem.Name = "DioToolStripMenuItem"
        Me.DioToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.DioToolStripMenuItem.Text = "&DIO..."
        Me.DioToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'CounterToolStripMenuItem
        '
        Me.CounterToolStripMenuItem.Enabled = False
        Me.CounterToolStripMenuItem.Name = "CounterToolStripMenuItem"
        Me.CounterToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.CounterToolStripMenuItem.Text = "&Counter..."
        Me.CounterToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'PWMToolStripMenuItem
        '
        Me.PWMToolStripMenuItem.Enabled = False
        Me.PWMToolStripMenuItem.Name = "PWMToolStripMenuItem"
        Me.PWMToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.PWMToolStripMenuItem.Text = "&PWM..."
        Me.PWMToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'SSIToolStripMenuItem
        '
        Me.SSIToolStripMenuItem.Enabled = False
        Me.SSIToolStripMenuItem.Name = "SSIToolStripMenuItem"
        Me.SSIToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.SSIToolStripMenuItem.Text = "&SSI..."
        Me.SSIToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'RSToolStripMenuItem
        '
        Me.RSToolStripMenuItem.Enabled = False
        Me.RSToolStripMenuItem.Name = "RSToolStripMenuItem"
        Me.RSToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.RSToolStripMenuItem.Text = "&RS..."
        Me.RSToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'CANToolStripMenuItem
        '
        Me.CANToolStripMenuItem.Enabled = False
        Me.CANToolStripMenuItem.Name = "CANToolStripMenuItem"
        Me.CANToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.CANToolStripMenuItem.Text = "C&AN..."
        Me.CANToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'ComparatorToolStripMenuItem
        '
        Me.ComparatorToolStripMenuItem.Enabled = False
        Me.ComparatorToolStripMenuItem.Name = "ComparatorToolStripMenuItem"
        Me.ComparatorToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ComparatorToolStripMenuItem.Text = "C&omparator..."
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalogInputsPGAGainToolStripMenuItem, Me.ADCToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "&Settings"
        '
        'AnalogInputsPGAGainToolStripMenuItem
        '
        Me.AnalogInputsPGAGainToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AnalogInputsPGAGainToolStripMenuItem.Name = "AnalogInputsPGAGainToolStripMenuItem"
        Me.AnalogInputsPGAGainToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.AnalogInputsPGAGainToolStripMenuItem.Text = "&PGA gain"
        '
        'ADCToolStripMenuItem
        '
        Me.ADCToolStripMenuItem.Name = "ADCToolStripMenuItem"
        Me.ADCToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ADCToolStripMenuItem.Text = "ADC"
        '
        'CalibrationToolStripMenuItem
        '
        Me.CalibrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalogInputsToolStripMenuItem, Me.AnalogOutputsToolStripMenuItem, Me.ToolStripMenuItem1, Me.RestoreCalibrationDataFromFileToolStripMenuItem, Me.WriteCalibrationDataToFileToolStripMenuItem})
        Me.CalibrationToolStripMenuItem.Name = "CalibrationToolStripMenuItem"
        Me.CalibrationToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.CalibrationToolStripMenuItem.Text = "&Calibration"
        '
        'AnalogInputsToolStripMenuItem
        '
        Me.AnalogInputsToolStripMenuItem.Name = "AnalogInputsToolStripMenuItem"
        Me.AnalogInputsToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.AnalogInputsToolStripMenuItem.Text = "Analog &inputs..."
        '
        'AnalogOutputsToolStripMenuItem
        '
        Me.AnalogOutputsToolStripMenuItem.Name = "AnalogOutputsToolStripMenuItem"
        Me.AnalogOutputsToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.AnalogOutputsToolStripMenuItem.Text = "Analog &outputs..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(252, 6)
        '
        'RestoreCalibrationDataFromFileToolStripMenuItem
        '
        Me.RestoreCalibrationDataFromFileToolStripMenuItem.Name = "RestoreCalibrationDataFromFileToolStripMenuItem"
        Me.RestoreCalibrationDataFromFileToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.RestoreCalibrationDataFromFileToolStripMenuItem.Text = "&Restore calibration data from file..."
        '
        'WriteCalibrationDataToFileToolStripMenuItem
        '
        Me.WriteCalibrationDataToFileToolStripMenuItem.Name = "WriteCalibrationDataToFileToolStripMenuItem"
        Me.WriteCalibrationDataToFileToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.WriteCalibrationDataToFileToolStripMenuItem.Text = "&Write calibration data to file..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'InfoStatusStrip
        '
        Me.InfoStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoToolStripStatusLabel, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel})
        Me.InfoStatusStrip.Location = New System.Drawing.Point(0, 635)
        Me.InfoStatusStrip.Name = "InfoStatusStrip"
        Me.InfoStatusStrip.Size = New System.Drawing.Size(624, 22)
        Me.InfoStatusStrip.SizingGrip = False
        Me.InfoStatusStrip.TabIndex = 6
        Me.InfoStatusStrip.Text = "StatusStrip1"
        '
        'InfoToolStripStatusLabel
        '
        Me.InfoToolStripStatusLabel.AutoSize = False
        Me.InfoToolStripStatusLabel.Name = "InfoToolStripStatusLabel"
        Me.InfoToolStripStatusLabel.Size = New System.Drawing.Size(563, 17)
        Me.InfoToolStripStatusLabel.Spring = True
        Me.InfoToolStripStatusLabel.Text = "Disconnected"
        Me.InfoToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(33, 17)
        Me.ToolStripStatusLabel2.Text = "PGA:"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(13, 17)
        Me.ToolStripStatusLabel.Text = "1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Ain, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Aout, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DioLight16, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Dio32, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.FLPXA20, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(624, 611)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'Ain
        '
        Me.Ain.ChannelMultiplex = True
        Me.Ain.Location = New System.Drawing.Point(3, 3)
        Me.Ain.MaximumSize = New System.Drawing.Size(602, 500)
        Me.Ain.MinimumSize = New System.Drawing.Size(602, 50)
        Me.Ain.Name = "Ain"
        Me.Ain.NumberOfChannels = 16
        Me.Ain.NumberOfDecimalPlaces = 5
        Me.Ain.PgaGain = 1
        Me.Ain.ResolutionInBit = 16
        Me.Ain.ResolutionInBitToDisplay = 16
        Me.Ain.Size = New System.Drawing.Size(602, 161)
        Me.Ain.TabIndex = 0
        Me.Ain.ValuesInDigits = New Integer(16) {}
        '
        'Aout
        '
        Me.Aout.Location = New System.Drawing.Point(3, 170)
        Me.Aout.MaximumSize = New System.Drawing.Size(602, 84)
        Me.Aout.MinimumSize = New System.Drawing.Size(602, 84)
        Me.Aout.Name = "Aout"
        Me.Aout.NumberOfChannels = 8
        Me.Aout.Size = New System.Drawing.Size(602, 84)
        Me.Aout.TabIndex = 2
        '
        'DioLight16
        '
        Me.DioLight16.InputValue = 0
        Me.DioLight16.Location = New System.Drawing.Point(3, 537)
        Me.DioLight16.MaximumSize = New System.Drawing.Size(602, 71)
        Me.DioLight16.MinimumSize = New System.Drawing.Size(602, 71)
        Me.DioLight16.Name = "DioLight16"
        Me.DioLight16.OutputValue = 0
        Me.DioLight16.Size = New System.Drawing.Size(602, 71)
        Me.DioLight16.TabIndex = 3
        '
        'Dio32
        '
        Me.Dio32.InputValue = 0
        Me.Dio32.IoConfiguration = 0
        Me.Dio32.Location = New System.Drawing.Point(3, 404)
        Me.Dio32.MaximumSize = New System.Drawing.Size(602, 127)
        Me.Dio32.MinimumSize = New System.Drawing.Size(602, 127)
        Me.Dio32.Name = "Dio32"
        Me.Dio32.OutputValue = 0
        Me.Dio32.Size = New System.Drawing.Size(602, 127)
        Me.Dio32.TabIndex = 1
        '
        'FLPXA20
        '
        Me.FLPXA20.AutoSize = True
        Me.FLPXA20.Controls.Add(Me.GBXA20Aout12Bit)
        Me.FLPXA20.Controls.Add(Me.GBXA20Dio8)
        Me.FLPXA20.Dock = System.Windows.Forms.DockStyle.Top
        Me.FLPXA20.Location = New System.Drawing.Point(0, 257)
        Me.FLPXA20.Margin = New System.Windows.Forms.Padding(0)
        Me.FLPXA20.Name = "FLPXA20"
        Me.FLPXA20.Size = New System.Drawing.Size(624, 144)
        Me.FLPXA20.TabIndex = 5
        '
        'GBXA20Aout12Bit
        '
        Me.GBXA20Aout12Bit.Controls.Add(Me.Label3)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Label2)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Label1)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Aout4)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Aout3)
        Me.GBXA20Aout12Bit.Location = New System.Drawing.Point(3, 3)
        Me.GBXA20Aout12Bit.Name = "GBXA20Aout12Bit"
        Me.GBXA20Aout12Bit.Size = New System.Drawing.Size(298, 138)
        Me.GBXA20Aout12Bit.TabIndex = 5
        Me.GBXA20Aout12Bit.TabStop = False
        Me.GBXA20Aout12Bit.Text = "AOUT 12-BIT"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Digits"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Voltage"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Channel"
        '
        'Aout4
        '
        Me.Aout4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Aout4.ChannelNumber = 4
        Me.Aout4.DataDirection = AlreVia.Controls.Aio.AioDataDirection.Output
        Me.Aout4.Location = New System.Drawing.Point(123, 38)
        Me.Aout4.MaximumSize = New System.Drawing.Size(70, 65)
        Me.Aout4.MinimumSize = New System.Drawing.Size(70, 65)
        Me.Aout4.Name = "Aout4"
        Me.Aout4.NumberOfDecimalPlaces = 5
        Me.Aout4.OrdinalNumber = 0
        Me.Aout4.Padding = New System.Windows.Forms.Padding(3)
        Me.Aout4.PgaGain = 1
        Me.Aout4.ResolutionInBit = 16
        Me.Aout4.ResolutionInBitToDisplay = 16
        Me.Aout4.Size = New System.Drawing.Size(70, 65)
        Me.Aout4.Symmetry = AlreVia.Controls.Aio.AioSymmetry.Bipolar
        Me.Aout4.TabIndex = 1
        Me.Aout4.UpdateViewBySetValueOnly = True
        Me.Aout4.ValueInDigits = 0
        Me.Aout4.VoltageDivider = 1.0R
        Me.Aout4.VoltageRange = 10.0R
        '
        'Aout3
        '
        Me.Aout3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Aout3.ChannelNumber = 3
        Me.Aout3.DataDirection = AlreVia.Controls.Aio.AioDataDirection.Output
        Me.Aout3.Location = New System.Drawing.Point(53, 38)
        Me.Aout3.MaximumSize = New System.Drawing.Size(70, 65)
        Me.Aout3.MinimumSize = New System.Drawing.Size(70, 65)
        Me.Aout3.Name = "Aout3"
        Me.Aout3.NumberOfDecimalPlaces = 5
        Me.Aout3.OrdinalNumber = 0
        Me.Aout3.Padding = New System.Windows.Forms.Padding(3)
        Me.Aout3.PgaGain = 1
        Me.Aout3.ResolutionInBit = 16
        Me.Aout3.ResolutionInBitToDisplay = 16
        Me.Aout3.Size = New System.Drawing.Size(70, 65)
        Me.Aout3.Symmetry = AlreVia.Controls.Aio.AioSymmetry.Bipolar
        Me.Aout3.TabIndex = 0
        Me.Aout3.UpdateViewBySetValueOnly = True
        Me.Aout3.ValueInDigits = 0
        Me.Aout3.VoltageDivider = 1.0R
        Me.Aout3.VoltageRange = 10.0R
        '
        'GBXA20Dio8
        '
        Me.GBXA20Dio8.Controls.Add(Me.Dio8_Nibble1_XA20)
        Me.GBXA20Dio8.Controls.Add(Me.Dio8_Nibble0_XA20)
        Me.GBXA20Dio8.Location = New System.Drawing.Point(307, 3)
        Me.GBXA20Dio8.Name = "GBXA20Dio8"
        Me.GBXA20Dio8.Size = New System.Drawing.Size(299, 138)
        Me.GBXA20Dio8.TabIndex = 6
        Me.GBXA20Dio8.TabStop = False
        Me.GBXA20Dio8.Text = "DIO8 (DIO32..39)"
        '
        'Dio8_Nibble1_XA20
        '
        Me.Dio8_Nibble1_XA20.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Dio8_Nibble1_XA20.InputValue = 0
        Me.Dio8_Nibble1_XA20.Location = New System.Drawing.Point(76, 19)
        Me.Dio8_Nibble1_XA20.MaximumSize = New System.Drawing.Size(75, 110)
        Me.Dio8_Nibble1_XA20.MinimumSize = New System.Drawing.Size(75, 110)
        Me.Dio8_Nibble1_XA20.Name = "Dio8_Nibble1_XA20"
        Me.Dio8_Nibble1_XA20.NibbleNumber = 1
        Me.Dio8_Nibble1_XA20.OutputValue = 0
        Me.Dio8_Nibble1_XA20.Size = New System.Drawing.Size(75, 110)
        Me.Dio8_Nibble1_XA20.TabIndex = 2
        '
        'Dio8_Nibble0_XA20
        '
        Me.Dio8_Nibble0_XA20.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Dio8_Nibble0_XA20.InputValue = 0
        Me.Dio8_Nibble0_XA20.Location = New System.Drawing.Point(149, 19)
        Me.Dio8_Nibble0_XA20.MaximumSize = New System.Drawing.Size(75, 110)
        Me.Dio8_Nibble0_XA20.MinimumSize = New System.Drawing.Size(75, 110)
        Me.Dio8_Nibble0_XA20.Name = "Dio8_Nibble0_XA20"
        Me.Dio8_Nibble0_XA20.NibbleNumber = 0
        Me.Dio8_Nibble0_XA20.OutputValue = 0
        Me.Dio8_Nibble0_XA20.Size = New System.Drawing.Size(75, 110)
        Me.Dio8_Nibble0_XA20.TabIndex = 1
        '
        'AlreViaSystem
        '
        '
        'HauptForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(624, 657)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.InfoStatusStrip)
        Me.Controls.Add(Me.HauptFormMenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.HauptFormMenuStrip
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(614, 300)
        Me.Name = "HauptForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ADtest - Gold II"
        Me.HauptFormMenuStrip.ResumeLayout(False)
        Me.HauptFormMenuStrip.PerformLayout()
        Me.InfoStatusStrip.ResumeLayout(False)
        Me.InfoStatusStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FLPXA20.ResumeLayout(False)
        Me.GBXA20Aout12Bit.ResumeLayout(False)
        Me.GBXA20Aout12Bit.PerformLayout()
        Me.GBXA20Dio8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComparatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
