Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HauptForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                alreviaController.Dispose()
            End If
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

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
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalogInputsPGAGainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalogInputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalogOutputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RestoreCalibrationDataFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WriteCalibrationDataToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalInfoSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CalInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.Aout4 = New AlreVia.Controls.AnalogIoChannel()
        Me.Aout3 = New AlreVia.Controls.AnalogIoChannel()
        Me.GBXA20Dio8 = New System.Windows.Forms.GroupBox()
        Me.Dio8_Nibble1_XA20 = New AlreVia.Controls.Dio4()
        Me.Dio8_Nibble0_XA20 = New AlreVia.Controls.Dio4()
        Me.GBXA20Diff = New System.Windows.Forms.GroupBox()
        Me.DiffDigin47 = New AlreVia.Controls.DioChannel()
        Me.DiffDigin46 = New AlreVia.Controls.DioChannel()
        Me.DiffDigin45 = New AlreVia.Controls.DioChannel()
        Me.DiffDigin44 = New AlreVia.Controls.DioChannel()
        Me.DiffDigin43 = New AlreVia.Controls.DioChannel()
        Me.DiffDigin42 = New AlreVia.Controls.DioChannel()
        Me.DiffDio41 = New AlreVia.Controls.DioChannel()
        Me.DiffDio40 = New AlreVia.Controls.DioChannel()
        Me.GBXA20COMP = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CMP12 = New AlreVia.Controls.DioChannel()
        Me.CMP11 = New AlreVia.Controls.DioChannel()
        Me.CMP10 = New AlreVia.Controls.DioChannel()
        Me.CMP09 = New AlreVia.Controls.DioChannel()
        Me.CMP08 = New AlreVia.Controls.DioChannel()
        Me.CMP07 = New AlreVia.Controls.DioChannel()
        Me.CMP06 = New AlreVia.Controls.DioChannel()
        Me.CMP05 = New AlreVia.Controls.DioChannel()
        Me.CMP04 = New AlreVia.Controls.DioChannel()
        Me.CMP03 = New AlreVia.Controls.DioChannel()
        Me.CMP02 = New AlreVia.Controls.DioChannel()
        Me.CMP01 = New AlreVia.Controls.DioChannel()
        Me.AlreViaSystem = New AlreVia.Driver.AlreViaSystem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HauptFormMenuStrip.SuspendLayout()
        Me.InfoStatusStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FLPXA20.SuspendLayout()
        Me.GBXA20Aout12Bit.SuspendLayout()
        Me.GBXA20Dio8.SuspendLayout()
        Me.GBXA20Diff.SuspendLayout()
        Me.GBXA20COMP.SuspendLayout()
        Me.SuspendLayout()
        '
        'HauptFormMenuStrip
        '
        Me.HauptFormMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.HauptFormMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BootToolStripMenuItem1, Me.ExtensionsToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.CalibrationToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.HauptFormMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.HauptFormMenuStrip.Name = "HauptFormMenuStrip"
        Me.HauptFormMenuStrip.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.HauptFormMenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HauptFormMenuStrip.Size = New System.Drawing.Size(832, 28)
        Me.HauptFormMenuStrip.TabIndex = 0
        Me.HauptFormMenuStrip.Text = "MenuStrip1"
        '
        'BootToolStripMenuItem1
        '
        Me.BootToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BootToolStripMenuItem, Me.SystemInfoToolStripMenuItem1})
        Me.BootToolStripMenuItem1.Name = "BootToolStripMenuItem1"
        Me.BootToolStripMenuItem1.Size = New System.Drawing.Size(68, 24)
        Me.BootToolStripMenuItem1.Text = "&System"
        '
        'BootToolStripMenuItem
        '
        Me.BootToolStripMenuItem.Name = "BootToolStripMenuItem"
        Me.BootToolStripMenuItem.Size = New System.Drawing.Size(125, 26)
        Me.BootToolStripMenuItem.Text = "&Boot..."
        '
        'SystemInfoToolStripMenuItem1
        '
        Me.SystemInfoToolStripMenuItem1.Name = "SystemInfoToolStripMenuItem1"
        Me.SystemInfoToolStripMenuItem1.Size = New System.Drawing.Size(125, 26)
        Me.SystemInfoToolStripMenuItem1.Text = "&Info..."
        '
        'ExtensionsToolStripMenuItem
        '
        Me.ExtensionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageToolStripMenuItem, Me.ToolStripMenuItemLine1, Me.DioToolStripMenuItem, Me.CounterToolStripMenuItem, Me.PWMToolStripMenuItem, Me.SSIToolStripMenuItem, Me.RSToolStripMenuItem, Me.CANToolStripMenuItem})
        Me.ExtensionsToolStripMenuItem.Name = "ExtensionsToolStripMenuItem"
        Me.ExtensionsToolStripMenuItem.Size = New System.Drawing.Size(90, 24)
        Me.ExtensionsToolStripMenuItem.Text = "&Extensions"
        '
        'ManageToolStripMenuItem
        '
        Me.ManageToolStripMenuItem.Name = "ManageToolStripMenuItem"
        Me.ManageToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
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
        Me.DioToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
        Me.DioToolStripMenuItem.Text = "&DIO..."
        Me.DioToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'CounterToolStripMenuItem
        '
        Me.CounterToolStripMenuItem.Enabled = False
        Me.CounterToolStripMenuItem.Name = "CounterToolStripMenuItem"
        Me.CounterToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
        Me.CounterToolStripMenuItem.Text = "&Counter..."
        Me.CounterToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'PWMToolStripMenuItem
        '
        Me.PWMToolStripMenuItem.Enabled = False
        Me.PWMToolStripMenuItem.Name = "PWMToolStripMenuItem"
        Me.PWMToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
        Me.PWMToolStripMenuItem.Text = "&PWM..."
        Me.PWMToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'SSIToolStripMenuItem
        '
        Me.SSIToolStripMenuItem.Enabled = False
        Me.SSIToolStripMenuItem.Name = "SSIToolStripMenuItem"
        Me.SSIToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
        Me.SSIToolStripMenuItem.Text = "&SSI..."
        Me.SSIToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'RSToolStripMenuItem
        '
        Me.RSToolStripMenuItem.Enabled = False
        Me.RSToolStripMenuItem.Name = "RSToolStripMenuItem"
        Me.RSToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
        Me.RSToolStripMenuItem.Text = "&RS..."
        Me.RSToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'CANToolStripMenuItem
        '
        Me.CANToolStripMenuItem.Enabled = False
        Me.CANToolStripMenuItem.Name = "CANToolStripMenuItem"
        Me.CANToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
        Me.CANToolStripMenuItem.Text = "C&AN..."
        Me.CANToolStripMenuItem.ToolTipText = "Not supported in this version of ADtest"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalogInputsPGAGainToolStripMenuItem, Me.ADCToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(74, 24)
        Me.SettingsToolStripMenuItem.Text = "&Settings"
        '
        'AnalogInputsPGAGainToolStripMenuItem
        '
        Me.AnalogInputsPGAGainToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AnalogInputsPGAGainToolStripMenuItem.Name = "AnalogInputsPGAGainToolStripMenuItem"
        Me.AnalogInputsPGAGainToolStripMenuItem.Size = New System.Drawing.Size(145, 26)
        Me.AnalogInputsPGAGainToolStripMenuItem.Text = "&PGA gain"
        '
        'ADCToolStripMenuItem
        '
        Me.ADCToolStripMenuItem.Name = "ADCToolStripMenuItem"
        Me.ADCToolStripMenuItem.Size = New System.Drawing.Size(145, 26)
        Me.ADCToolStripMenuItem.Text = "ADC"
        '
        'CalibrationToolStripMenuItem
        '
        Me.CalibrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalogInputsToolStripMenuItem, Me.AnalogOutputsToolStripMenuItem, Me.ToolStripMenuItem1, Me.RestoreCalibrationDataFromFileToolStripMenuItem, Me.WriteCalibrationDataToFileToolStripMenuItem, Me.CalInfoSeparator, Me.CalInfoToolStripMenuItem})
        Me.CalibrationToolStripMenuItem.Name = "CalibrationToolStripMenuItem"
        Me.CalibrationToolStripMenuItem.Size = New System.Drawing.Size(94, 24)
        Me.CalibrationToolStripMenuItem.Text = "&Calibration"
        '
        'AnalogInputsToolStripMenuItem
        '
        Me.AnalogInputsToolStripMenuItem.Name = "AnalogInputsToolStripMenuItem"
        Me.AnalogInputsToolStripMenuItem.Size = New System.Drawing.Size(313, 26)
        Me.AnalogInputsToolStripMenuItem.Text = "Analog &inputs..."
        '
        'AnalogOutputsToolStripMenuItem
        '
        Me.AnalogOutputsToolStripMenuItem.Name = "AnalogOutputsToolStripMenuItem"
        Me.AnalogOutputsToolStripMenuItem.Size = New System.Drawing.Size(313, 26)
        Me.AnalogOutputsToolStripMenuItem.Text = "Analog &outputs..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(310, 6)
        '
        'RestoreCalibrationDataFromFileToolStripMenuItem
        '
        Me.RestoreCalibrationDataFromFileToolStripMenuItem.Name = "RestoreCalibrationDataFromFileToolStripMenuItem"
        Me.RestoreCalibrationDataFromFileToolStripMenuItem.Size = New System.Drawing.Size(313, 26)
        Me.RestoreCalibrationDataFromFileToolStripMenuItem.Text = "&Restore calibration data from file..."
        '
        'WriteCalibrationDataToFileToolStripMenuItem
        '
        Me.WriteCalibrationDataToFileToolStripMenuItem.Name = "WriteCalibrationDataToFileToolStripMenuItem"
        Me.WriteCalibrationDataToFileToolStripMenuItem.Size = New System.Drawing.Size(313, 26)
        Me.WriteCalibrationDataToFileToolStripMenuItem.Text = "&Write calibration data to file..."
        '
        'CalInfoSeparator
        '
        Me.CalInfoSeparator.Name = "CalInfoSeparator"
        Me.CalInfoSeparator.Size = New System.Drawing.Size(310, 6)
        Me.CalInfoSeparator.Visible = False
        '
        'CalInfoToolStripMenuItem
        '
        Me.CalInfoToolStripMenuItem.Name = "CalInfoToolStripMenuItem"
        Me.CalInfoToolStripMenuItem.Size = New System.Drawing.Size(313, 26)
        Me.CalInfoToolStripMenuItem.Text = "Info..."
        Me.CalInfoToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(134, 26)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'InfoStatusStrip
        '
        Me.InfoStatusStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.InfoStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoToolStripStatusLabel, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel})
        Me.InfoStatusStrip.Location = New System.Drawing.Point(0, 1382)
        Me.InfoStatusStrip.Name = "InfoStatusStrip"
        Me.InfoStatusStrip.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.InfoStatusStrip.Size = New System.Drawing.Size(832, 25)
        Me.InfoStatusStrip.SizingGrip = False
        Me.InfoStatusStrip.TabIndex = 6
        Me.InfoStatusStrip.Text = "StatusStrip1"
        '
        'InfoToolStripStatusLabel
        '
        Me.InfoToolStripStatusLabel.AutoSize = False
        Me.InfoToolStripStatusLabel.Name = "InfoToolStripStatusLabel"
        Me.InfoToolStripStatusLabel.Size = New System.Drawing.Size(755, 20)
        Me.InfoToolStripStatusLabel.Spring = True
        Me.InfoToolStripStatusLabel.Text = "Disconnected"
        Me.InfoToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(40, 20)
        Me.ToolStripStatusLabel2.Text = "PGA:"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(17, 20)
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(832, 1354)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'Ain
        '
        Me.Ain.ChannelMultiplex = True
        Me.Ain.Location = New System.Drawing.Point(5, 5)
        Me.Ain.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Ain.MaximumSize = New System.Drawing.Size(803, 615)
        Me.Ain.MinimumSize = New System.Drawing.Size(803, 62)
        Me.Ain.Name = "Ain"
        Me.Ain.NumberOfChannels = 16
        Me.Ain.NumberOfDecimalPlaces = 5
        Me.Ain.PgaGain = 1
        Me.Ain.ResolutionInBit = 16
        Me.Ain.ResolutionInBitToDisplay = 16
        Me.Ain.Size = New System.Drawing.Size(803, 198)
        Me.Ain.TabIndex = 0
        Me.Ain.ValuesInDigits = New Integer(16) {}
        '
        'Aout
        '
        Me.Aout.Location = New System.Drawing.Point(5, 213)
        Me.Aout.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Aout.MaximumSize = New System.Drawing.Size(803, 103)
        Me.Aout.MinimumSize = New System.Drawing.Size(803, 103)
        Me.Aout.Name = "Aout"
        Me.Aout.NumberOfChannels = 8
        Me.Aout.Size = New System.Drawing.Size(803, 103)
        Me.Aout.TabIndex = 2
        '
        'DioLight16
        '
        Me.DioLight16.InputValue = 0
        Me.DioLight16.Location = New System.Drawing.Point(5, 848)
        Me.DioLight16.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DioLight16.MaximumSize = New System.Drawing.Size(803, 87)
        Me.DioLight16.MinimumSize = New System.Drawing.Size(803, 87)
        Me.DioLight16.Name = "DioLight16"
        Me.DioLight16.OutputValue = 0
        Me.DioLight16.Size = New System.Drawing.Size(803, 87)
        Me.DioLight16.TabIndex = 3
        '
        'Dio32
        '
        Me.Dio32.InputValue = 0
        Me.Dio32.IoConfiguration = 0
        Me.Dio32.Location = New System.Drawing.Point(5, 682)
        Me.Dio32.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Dio32.MaximumSize = New System.Drawing.Size(803, 156)
        Me.Dio32.MinimumSize = New System.Drawing.Size(803, 156)
        Me.Dio32.Name = "Dio32"
        Me.Dio32.OutputValue = 0
        Me.Dio32.Size = New System.Drawing.Size(803, 156)
        Me.Dio32.TabIndex = 1
        '
        'FLPXA20
        '
        Me.FLPXA20.AutoSize = True
        Me.FLPXA20.Controls.Add(Me.GBXA20Aout12Bit)
        Me.FLPXA20.Controls.Add(Me.GBXA20Dio8)
        Me.FLPXA20.Controls.Add(Me.GBXA20Diff)
        Me.FLPXA20.Controls.Add(Me.GBXA20COMP)
        Me.FLPXA20.Dock = System.Windows.Forms.DockStyle.Top
        Me.FLPXA20.Location = New System.Drawing.Point(0, 321)
        Me.FLPXA20.Margin = New System.Windows.Forms.Padding(0)
        Me.FLPXA20.MaximumSize = New System.Drawing.Size(832, 0)
        Me.FLPXA20.Name = "FLPXA20"
        Me.FLPXA20.Size = New System.Drawing.Size(832, 356)
        Me.FLPXA20.TabIndex = 5
        '
        'GBXA20Aout12Bit
        '
        Me.GBXA20Aout12Bit.Controls.Add(Me.Label3)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Label2)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Label1)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Aout4)
        Me.GBXA20Aout12Bit.Controls.Add(Me.Aout3)
        Me.GBXA20Aout12Bit.Location = New System.Drawing.Point(4, 4)
        Me.GBXA20Aout12Bit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20Aout12Bit.Name = "GBXA20Aout12Bit"
        Me.GBXA20Aout12Bit.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20Aout12Bit.Size = New System.Drawing.Size(397, 170)
        Me.GBXA20Aout12Bit.TabIndex = 5
        Me.GBXA20Aout12Bit.TabStop = False
        Me.GBXA20Aout12Bit.Text = "AOUT 12-BIT"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 102)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Digits"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 74)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Voltage"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 50)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Channel"
        '
        'Aout4
        '
        Me.Aout4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Aout4.ChannelNumber = 2
        Me.Aout4.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.Aout4.Location = New System.Drawing.Point(164, 47)
        Me.Aout4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Aout4.MaximumSize = New System.Drawing.Size(93, 80)
        Me.Aout4.MinimumSize = New System.Drawing.Size(93, 80)
        Me.Aout4.Name = "Aout4"
        Me.Aout4.NumberOfDecimalPlaces = 5
        Me.Aout4.OrdinalNumber = 0
        Me.Aout4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Aout4.PgaGain = 1
        Me.Aout4.ResolutionInBit = 16
        Me.Aout4.ResolutionInBitToDisplay = 16
        Me.Aout4.Size = New System.Drawing.Size(93, 80)
        Me.Aout4.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
        Me.Aout4.TabIndex = 1
        Me.Aout4.UpdateViewBySetValueOnly = True
        Me.Aout4.ValueInDigits = 0
        Me.Aout4.VoltageDivider = 1.0R
        Me.Aout4.VoltageRange = 10.0R
        '
        'Aout3
        '
        Me.Aout3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Aout3.ChannelNumber = 1
        Me.Aout3.DataDirection = AlreVia.Controls.AnalogIoChannel.AioDataDirection.Output
        Me.Aout3.Location = New System.Drawing.Point(71, 47)
        Me.Aout3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Aout3.MaximumSize = New System.Drawing.Size(93, 80)
        Me.Aout3.MinimumSize = New System.Drawing.Size(93, 80)
        Me.Aout3.Name = "Aout3"
        Me.Aout3.NumberOfDecimalPlaces = 5
        Me.Aout3.OrdinalNumber = 0
        Me.Aout3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Aout3.PgaGain = 1
        Me.Aout3.ResolutionInBit = 16
        Me.Aout3.ResolutionInBitToDisplay = 16
        Me.Aout3.Size = New System.Drawing.Size(93, 80)
        Me.Aout3.Symmetry = AlreVia.Controls.AnalogIoChannel.AioSymmetry.Bipolar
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
        Me.GBXA20Dio8.Location = New System.Drawing.Point(409, 4)
        Me.GBXA20Dio8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20Dio8.Name = "GBXA20Dio8"
        Me.GBXA20Dio8.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20Dio8.Size = New System.Drawing.Size(399, 170)
        Me.GBXA20Dio8.TabIndex = 6
        Me.GBXA20Dio8.TabStop = False
        Me.GBXA20Dio8.Text = "DIO8 (DIO32..39)"
        '
        'Dio8_Nibble1_XA20
        '
        Me.Dio8_Nibble1_XA20.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Dio8_Nibble1_XA20.InputValue = 0
        Me.Dio8_Nibble1_XA20.Location = New System.Drawing.Point(101, 23)
        Me.Dio8_Nibble1_XA20.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Dio8_Nibble1_XA20.MaximumSize = New System.Drawing.Size(100, 135)
        Me.Dio8_Nibble1_XA20.MinimumSize = New System.Drawing.Size(100, 135)
        Me.Dio8_Nibble1_XA20.Name = "Dio8_Nibble1_XA20"
        Me.Dio8_Nibble1_XA20.NibbleNumber = 1
        Me.Dio8_Nibble1_XA20.OutputValue = 0
        Me.Dio8_Nibble1_XA20.Size = New System.Drawing.Size(100, 135)
        Me.Dio8_Nibble1_XA20.TabIndex = 2
        '
        'Dio8_Nibble0_XA20
        '
        Me.Dio8_Nibble0_XA20.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Dio8_Nibble0_XA20.InputValue = 0
        Me.Dio8_Nibble0_XA20.Location = New System.Drawing.Point(199, 23)
        Me.Dio8_Nibble0_XA20.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Dio8_Nibble0_XA20.MaximumSize = New System.Drawing.Size(100, 135)
        Me.Dio8_Nibble0_XA20.MinimumSize = New System.Drawing.Size(100, 135)
        Me.Dio8_Nibble0_XA20.Name = "Dio8_Nibble0_XA20"
        Me.Dio8_Nibble0_XA20.NibbleNumber = 0
        Me.Dio8_Nibble0_XA20.OutputValue = 0
        Me.Dio8_Nibble0_XA20.Size = New System.Drawing.Size(100, 135)
        Me.Dio8_Nibble0_XA20.TabIndex = 1
        '
        'GBXA20Diff
        '
        Me.GBXA20Diff.Controls.Add(Me.DiffDigin47)
        Me.GBXA20Diff.Controls.Add(Me.DiffDigin46)
        Me.GBXA20Diff.Controls.Add(Me.DiffDigin45)
        Me.GBXA20Diff.Controls.Add(Me.DiffDigin44)
        Me.GBXA20Diff.Controls.Add(Me.DiffDigin43)
        Me.GBXA20Diff.Controls.Add(Me.DiffDigin42)
        Me.GBXA20Diff.Controls.Add(Me.DiffDio41)
        Me.GBXA20Diff.Controls.Add(Me.DiffDio40)
        Me.GBXA20Diff.Location = New System.Drawing.Point(4, 182)
        Me.GBXA20Diff.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20Diff.Name = "GBXA20Diff"
        Me.GBXA20Diff.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20Diff.Size = New System.Drawing.Size(397, 170)
        Me.GBXA20Diff.TabIndex = 7
        Me.GBXA20Diff.TabStop = False
        Me.GBXA20Diff.Text = "DIFF IO (DIO40..DIGIN47)"
        '
        'DiffDigin47
        '
        Me.DiffDigin47.ChannelNumber = 47
        Me.DiffDigin47.ChannelNumberOffsetForCaption = 0
        Me.DiffDigin47.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDigin47.InputValue = False
        Me.DiffDigin47.Location = New System.Drawing.Point(73, 111)
        Me.DiffDigin47.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDigin47.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.DiffDigin47.Name = "DiffDigin47"
        Me.DiffDigin47.OutputValue = False
        Me.DiffDigin47.ShowCaption = True
        Me.DiffDigin47.ShowIOButton = False
        Me.DiffDigin47.Size = New System.Drawing.Size(15, 24)
        Me.DiffDigin47.TabIndex = 7
        '
        'DiffDigin46
        '
        Me.DiffDigin46.ChannelNumber = 46
        Me.DiffDigin46.ChannelNumberOffsetForCaption = 0
        Me.DiffDigin46.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDigin46.InputValue = False
        Me.DiffDigin46.Location = New System.Drawing.Point(101, 111)
        Me.DiffDigin46.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDigin46.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.DiffDigin46.Name = "DiffDigin46"
        Me.DiffDigin46.OutputValue = False
        Me.DiffDigin46.ShowCaption = True
        Me.DiffDigin46.ShowIOButton = False
        Me.DiffDigin46.Size = New System.Drawing.Size(15, 24)
        Me.DiffDigin46.TabIndex = 6
        '
        'DiffDigin45
        '
        Me.DiffDigin45.ChannelNumber = 45
        Me.DiffDigin45.ChannelNumberOffsetForCaption = 0
        Me.DiffDigin45.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDigin45.InputValue = False
        Me.DiffDigin45.Location = New System.Drawing.Point(129, 111)
        Me.DiffDigin45.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDigin45.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.DiffDigin45.Name = "DiffDigin45"
        Me.DiffDigin45.OutputValue = False
        Me.DiffDigin45.ShowCaption = True
        Me.DiffDigin45.ShowIOButton = False
        Me.DiffDigin45.Size = New System.Drawing.Size(15, 24)
        Me.DiffDigin45.TabIndex = 5
        '
        'DiffDigin44
        '
        Me.DiffDigin44.ChannelNumber = 44
        Me.DiffDigin44.ChannelNumberOffsetForCaption = 0
        Me.DiffDigin44.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDigin44.InputValue = False
        Me.DiffDigin44.Location = New System.Drawing.Point(157, 111)
        Me.DiffDigin44.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDigin44.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.DiffDigin44.Name = "DiffDigin44"
        Me.DiffDigin44.OutputValue = False
        Me.DiffDigin44.ShowCaption = True
        Me.DiffDigin44.ShowIOButton = False
        Me.DiffDigin44.Size = New System.Drawing.Size(15, 24)
        Me.DiffDigin44.TabIndex = 4
        '
        'DiffDigin43
        '
        Me.DiffDigin43.ChannelNumber = 43
        Me.DiffDigin43.ChannelNumberOffsetForCaption = 0
        Me.DiffDigin43.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDigin43.InputValue = False
        Me.DiffDigin43.Location = New System.Drawing.Point(185, 111)
        Me.DiffDigin43.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDigin43.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.DiffDigin43.Name = "DiffDigin43"
        Me.DiffDigin43.OutputValue = False
        Me.DiffDigin43.ShowCaption = True
        Me.DiffDigin43.ShowIOButton = False
        Me.DiffDigin43.Size = New System.Drawing.Size(15, 24)
        Me.DiffDigin43.TabIndex = 3
        '
        'DiffDigin42
        '
        Me.DiffDigin42.ChannelNumber = 42
        Me.DiffDigin42.ChannelNumberOffsetForCaption = 0
        Me.DiffDigin42.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDigin42.InputValue = False
        Me.DiffDigin42.Location = New System.Drawing.Point(213, 111)
        Me.DiffDigin42.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDigin42.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.DiffDigin42.Name = "DiffDigin42"
        Me.DiffDigin42.OutputValue = False
        Me.DiffDigin42.ShowCaption = True
        Me.DiffDigin42.ShowIOButton = False
        Me.DiffDigin42.Size = New System.Drawing.Size(15, 24)
        Me.DiffDigin42.TabIndex = 2
        '
        'DiffDio41
        '
        Me.DiffDio41.ChannelNumber = 41
        Me.DiffDio41.ChannelNumberOffsetForCaption = 0
        Me.DiffDio41.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDio41.InputValue = False
        Me.DiffDio41.Location = New System.Drawing.Point(241, 46)
        Me.DiffDio41.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDio41.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.DiffDio41.Name = "DiffDio41"
        Me.DiffDio41.OutputValue = False
        Me.DiffDio41.ShowCaption = True
        Me.DiffDio41.ShowIOButton = True
        Me.DiffDio41.Size = New System.Drawing.Size(15, 77)
        Me.DiffDio41.TabIndex = 1
        '
        'DiffDio40
        '
        Me.DiffDio40.ChannelNumber = 40
        Me.DiffDio40.ChannelNumberOffsetForCaption = 0
        Me.DiffDio40.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DiffDio40.InputValue = False
        Me.DiffDio40.Location = New System.Drawing.Point(269, 46)
        Me.DiffDio40.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DiffDio40.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.DiffDio40.Name = "DiffDio40"
        Me.DiffDio40.OutputValue = False
        Me.DiffDio40.ShowCaption = True
        Me.DiffDio40.ShowIOButton = True
        Me.DiffDio40.Size = New System.Drawing.Size(15, 77)
        Me.DiffDio40.TabIndex = 0
        '
        'GBXA20COMP
        '
        Me.GBXA20COMP.Controls.Add(Me.Label5)
        Me.GBXA20COMP.Controls.Add(Me.Label4)
        Me.GBXA20COMP.Controls.Add(Me.CMP12)
        Me.GBXA20COMP.Controls.Add(Me.CMP11)
        Me.GBXA20COMP.Controls.Add(Me.CMP10)
        Me.GBXA20COMP.Controls.Add(Me.CMP09)
        Me.GBXA20COMP.Controls.Add(Me.CMP08)
        Me.GBXA20COMP.Controls.Add(Me.CMP07)
        Me.GBXA20COMP.Controls.Add(Me.CMP06)
        Me.GBXA20COMP.Controls.Add(Me.CMP05)
        Me.GBXA20COMP.Controls.Add(Me.CMP04)
        Me.GBXA20COMP.Controls.Add(Me.CMP03)
        Me.GBXA20COMP.Controls.Add(Me.CMP02)
        Me.GBXA20COMP.Controls.Add(Me.CMP01)
        Me.GBXA20COMP.Location = New System.Drawing.Point(409, 182)
        Me.GBXA20COMP.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20COMP.Name = "GBXA20COMP"
        Me.GBXA20COMP.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GBXA20COMP.Size = New System.Drawing.Size(397, 170)
        Me.GBXA20COMP.TabIndex = 8
        Me.GBXA20COMP.TabStop = False
        Me.GBXA20COMP.Text = "COMP DIGIN (DIGIN48..59)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(48, 63)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(344, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "- AOut 12-Bit Channel 2 sets Comp. 56..59 Threshold"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(48, 33)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(339, 17)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "- AOut 12Bit Channel 1 sets Comp. 48..55 Threshold"
        '
        'CMP12
        '
        Me.CMP12.ChannelNumber = 59
        Me.CMP12.ChannelNumberOffsetForCaption = 0
        Me.CMP12.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP12.InputValue = False
        Me.CMP12.Location = New System.Drawing.Point(35, 111)
        Me.CMP12.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP12.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP12.Name = "CMP12"
        Me.CMP12.OutputValue = False
        Me.CMP12.ShowCaption = True
        Me.CMP12.ShowIOButton = False
        Me.CMP12.Size = New System.Drawing.Size(15, 24)
        Me.CMP12.TabIndex = 11
        '
        'CMP11
        '
        Me.CMP11.ChannelNumber = 58
        Me.CMP11.ChannelNumberOffsetForCaption = 0
        Me.CMP11.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP11.InputValue = False
        Me.CMP11.Location = New System.Drawing.Point(63, 111)
        Me.CMP11.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP11.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP11.Name = "CMP11"
        Me.CMP11.OutputValue = False
        Me.CMP11.ShowCaption = True
        Me.CMP11.ShowIOButton = False
        Me.CMP11.Size = New System.Drawing.Size(15, 24)
        Me.CMP11.TabIndex = 10
        '
        'CMP10
        '
        Me.CMP10.ChannelNumber = 57
        Me.CMP10.ChannelNumberOffsetForCaption = 0
        Me.CMP10.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP10.InputValue = False
        Me.CMP10.Location = New System.Drawing.Point(91, 111)
        Me.CMP10.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP10.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP10.Name = "CMP10"
        Me.CMP10.OutputValue = False
        Me.CMP10.ShowCaption = True
        Me.CMP10.ShowIOButton = False
        Me.CMP10.Size = New System.Drawing.Size(15, 24)
        Me.CMP10.TabIndex = 9
        '
        'CMP09
        '
        Me.CMP09.ChannelNumber = 56
        Me.CMP09.ChannelNumberOffsetForCaption = 0
        Me.CMP09.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP09.InputValue = False
        Me.CMP09.Location = New System.Drawing.Point(119, 111)
        Me.CMP09.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP09.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP09.Name = "CMP09"
        Me.CMP09.OutputValue = False
        Me.CMP09.ShowCaption = True
        Me.CMP09.ShowIOButton = False
        Me.CMP09.Size = New System.Drawing.Size(15, 24)
        Me.CMP09.TabIndex = 8
        '
        'CMP08
        '
        Me.CMP08.ChannelNumber = 55
        Me.CMP08.ChannelNumberOffsetForCaption = 0
        Me.CMP08.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP08.InputValue = False
        Me.CMP08.Location = New System.Drawing.Point(147, 111)
        Me.CMP08.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP08.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP08.Name = "CMP08"
        Me.CMP08.OutputValue = False
        Me.CMP08.ShowCaption = True
        Me.CMP08.ShowIOButton = False
        Me.CMP08.Size = New System.Drawing.Size(15, 24)
        Me.CMP08.TabIndex = 7
        '
        'CMP07
        '
        Me.CMP07.ChannelNumber = 54
        Me.CMP07.ChannelNumberOffsetForCaption = 0
        Me.CMP07.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP07.InputValue = False
        Me.CMP07.Location = New System.Drawing.Point(175, 111)
        Me.CMP07.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP07.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP07.Name = "CMP07"
        Me.CMP07.OutputValue = False
        Me.CMP07.ShowCaption = True
        Me.CMP07.ShowIOButton = False
        Me.CMP07.Size = New System.Drawing.Size(15, 24)
        Me.CMP07.TabIndex = 6
        '
        'CMP06
        '
        Me.CMP06.ChannelNumber = 53
        Me.CMP06.ChannelNumberOffsetForCaption = 0
        Me.CMP06.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP06.InputValue = False
        Me.CMP06.Location = New System.Drawing.Point(203, 111)
        Me.CMP06.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP06.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP06.Name = "CMP06"
        Me.CMP06.OutputValue = False
        Me.CMP06.ShowCaption = True
        Me.CMP06.ShowIOButton = False
        Me.CMP06.Size = New System.Drawing.Size(15, 24)
        Me.CMP06.TabIndex = 5
        '
        'CMP05
        '
        Me.CMP05.ChannelNumber = 52
        Me.CMP05.ChannelNumberOffsetForCaption = 0
        Me.CMP05.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP05.InputValue = False
        Me.CMP05.Location = New System.Drawing.Point(231, 111)
        Me.CMP05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP05.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP05.Name = "CMP05"
        Me.CMP05.OutputValue = False
        Me.CMP05.ShowCaption = True
        Me.CMP05.ShowIOButton = False
        Me.CMP05.Size = New System.Drawing.Size(15, 24)
        Me.CMP05.TabIndex = 4
        '
        'CMP04
        '
        Me.CMP04.ChannelNumber = 51
        Me.CMP04.ChannelNumberOffsetForCaption = 0
        Me.CMP04.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP04.InputValue = False
        Me.CMP04.Location = New System.Drawing.Point(259, 111)
        Me.CMP04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP04.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP04.Name = "CMP04"
        Me.CMP04.OutputValue = False
        Me.CMP04.ShowCaption = True
        Me.CMP04.ShowIOButton = False
        Me.CMP04.Size = New System.Drawing.Size(15, 24)
        Me.CMP04.TabIndex = 3
        '
        'CMP03
        '
        Me.CMP03.ChannelNumber = 50
        Me.CMP03.ChannelNumberOffsetForCaption = 0
        Me.CMP03.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP03.InputValue = False
        Me.CMP03.Location = New System.Drawing.Point(287, 111)
        Me.CMP03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP03.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP03.Name = "CMP03"
        Me.CMP03.OutputValue = False
        Me.CMP03.ShowCaption = True
        Me.CMP03.ShowIOButton = False
        Me.CMP03.Size = New System.Drawing.Size(15, 24)
        Me.CMP03.TabIndex = 2
        '
        'CMP02
        '
        Me.CMP02.ChannelNumber = 49
        Me.CMP02.ChannelNumberOffsetForCaption = 0
        Me.CMP02.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP02.InputValue = False
        Me.CMP02.Location = New System.Drawing.Point(315, 111)
        Me.CMP02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP02.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP02.Name = "CMP02"
        Me.CMP02.OutputValue = False
        Me.CMP02.ShowCaption = True
        Me.CMP02.ShowIOButton = False
        Me.CMP02.Size = New System.Drawing.Size(15, 24)
        Me.CMP02.TabIndex = 1
        '
        'CMP01
        '
        Me.CMP01.ChannelNumber = 48
        Me.CMP01.ChannelNumberOffsetForCaption = 0
        Me.CMP01.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.CMP01.InputValue = False
        Me.CMP01.Location = New System.Drawing.Point(343, 111)
        Me.CMP01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CMP01.Mode = AlreVia.Controls.DioChannel.DioMode.Input
        Me.CMP01.Name = "CMP01"
        Me.CMP01.OutputValue = False
        Me.CMP01.ShowCaption = True
        Me.CMP01.ShowIOButton = False
        Me.CMP01.Size = New System.Drawing.Size(15, 24)
        Me.CMP01.TabIndex = 0
        '
        'HauptForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(832, 1407)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.InfoStatusStrip)
        Me.Controls.Add(Me.HauptFormMenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.HauptFormMenuStrip
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(813, 359)
        Me.Name = "HauptForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "<"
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
        Me.GBXA20Diff.ResumeLayout(False)
        Me.GBXA20COMP.ResumeLayout(False)
        Me.GBXA20COMP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HauptFormMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ExtensionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalibrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CounterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PWMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalogInputsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalogOutputsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BootToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemLine1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BootToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemInfoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalogInputsPGAGainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents InfoToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Ain As AlreVia.Controls.Ain
    Friend WithEvents Dio32 As AlreVia.Controls.Dio32
    Friend WithEvents Aout As AlreVia.Controls.Aout
    Friend WithEvents DioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlreViaSystem As AlreVia.Driver.AlreViaSystem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ADCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents RestoreCalibrationDataFromFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WriteCalibrationDataToFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GBXA20Dio8 As GroupBox
    Friend WithEvents FLPXA20 As FlowLayoutPanel
    Friend WithEvents GBXA20Aout12Bit As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Aout4 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents Aout3 As AlreVia.Controls.AnalogIoChannel
    Friend WithEvents DioLight16 As AlreVia.Controls.DioLight16
    Friend WithEvents Dio8_Nibble1_XA20 As AlreVia.Controls.Dio4
    Friend WithEvents Dio8_Nibble0_XA20 As AlreVia.Controls.Dio4
    Friend WithEvents CalInfoSeparator As ToolStripSeparator
    Friend WithEvents CalInfoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GBXA20Diff As System.Windows.Forms.GroupBox
    Friend WithEvents DiffDigin47 As AlreVia.Controls.DioChannel
    Friend WithEvents DiffDigin46 As AlreVia.Controls.DioChannel
    Friend WithEvents DiffDigin45 As AlreVia.Controls.DioChannel
    Friend WithEvents DiffDigin44 As AlreVia.Controls.DioChannel
    Friend WithEvents DiffDigin43 As AlreVia.Controls.DioChannel
    Friend WithEvents DiffDigin42 As AlreVia.Controls.DioChannel
    Friend WithEvents DiffDio41 As AlreVia.Controls.DioChannel
    Friend WithEvents DiffDio40 As AlreVia.Controls.DioChannel
    Friend WithEvents GBXA20COMP As GroupBox
    Friend WithEvents CMP12 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP11 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP10 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP09 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP08 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP07 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP06 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP05 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP04 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP03 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP02 As AlreVia.Controls.DioChannel
    Friend WithEvents CMP01 As AlreVia.Controls.DioChannel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
End Class
End Namespace
