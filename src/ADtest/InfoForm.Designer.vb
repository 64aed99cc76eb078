Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InfoForm))
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.ButtonPanel = New System.Windows.Forms.Panel()
		Me.CloseButton = New System.Windows.Forms.Button()
		Me.InstalledExtensionsGroupBox = New System.Windows.Forms.GroupBox()
		Me.InstalledExtensionsTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
		Me.InstalledMemoryGroupBox = New System.Windows.Forms.GroupBox()
		Me.InfoGroupBox = New System.Windows.Forms.GroupBox()
		Me.DramExternInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.EmLocalInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.DmLocalInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.PmLocalInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.UsbSerialNoInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.LinkAddressInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.MacAddressInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.IpAddressInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.DeviceNoInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.CpuInfoEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.SerialNumberEintrag = New AlreVia.ADtest.InfoEintrag()
		Me.TableLayoutPanel1.SuspendLayout
		Me.ButtonPanel.SuspendLayout
		Me.InstalledExtensionsGroupBox.SuspendLayout
		Me.InstalledMemoryGroupBox.SuspendLayout
		Me.InfoGroupBox.SuspendLayout
		Me.SuspendLayout
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.AutoSize = true
		Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
		Me.TableLayoutPanel1.ColumnCount = 1
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
		Me.TableLayoutPanel1.Controls.Add(Me.ButtonPanel, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.InstalledExtensionsGroupBox, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.InstalledMemoryGroupBox, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.InfoGroupBox, 0, 0)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 4
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(252, 337)
		Me.TableLayoutPanel1.TabIndex = 12
		'
		'ButtonPanel
		'
		Me.ButtonPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ButtonPanel.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonPanel.Controls.Add(Me.CloseButton)
		Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Top
		Me.ButtonPanel.Location = New System.Drawing.Point(3, 324)
		Me.ButtonPanel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
		Me.ButtonPanel.MinimumSize = New System.Drawing.Size(240, 24)
		Me.ButtonPanel.Name = "ButtonPanel"
		Me.ButtonPanel.Size = New System.Drawing.Size(249, 24)
		Me.ButtonPanel.TabIndex = 12
		'
		'CloseButton
		'
		Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.CloseButton.Location = New System.Drawing.Point(175, 2)
		Me.CloseButton.Name = "CloseButton"
		Me.CloseButton.Size = New System.Drawing.Size(75, 23)
		Me.CloseButton.TabIndex = 0
		Me.CloseButton.Text = "&Close"
		Me.CloseButton.UseVisualStyleBackColor = true
		'
		'InstalledExtensionsGroupBox
		'
		Me.InstalledExtensionsGroupBox.AutoSize = true
		Me.InstalledExtensionsGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.InstalledExtensionsGroupBox.Controls.Add(Me.InstalledExtensionsTableLayoutPanel)
		Me.InstalledExtensionsGroupBox.Dock = System.Windows.Forms.DockStyle.Top
		Me.InstalledExtensionsGroupBox.Location = New System.Drawing.Point(0, 280)
		Me.InstalledExtensionsGroupBox.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
		Me.InstalledExtensionsGroupBox.MinimumSize = New System.Drawing.Size(0, 20)
		Me.InstalledExtensionsGroupBox.Name = "InstalledExtensionsGroupBox"
		Me.InstalledExtensionsGroupBox.Padding = New System.Windows.Forms.Padding(6, 4, 10, 4)
		Me.InstalledExtensionsGroupBox.Size = New System.Drawing.Size(252, 41)
		Me.InstalledExtensionsGroupBox.TabIndex = 3
		Me.InstalledExtensionsGroupBox.TabStop = false
		Me.InstalledExtensionsGroupBox.Text = "Installed Extensions"
		'
		'InstalledExtensionsTableLayoutPanel
		'
		Me.InstalledExtensionsTableLayoutPanel.AutoSize = true
		Me.InstalledExtensionsTableLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.InstalledExtensionsTableLayoutPanel.ColumnCount = 1
		Me.InstalledExtensionsTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.InstalledExtensionsTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.InstalledExtensionsTableLayoutPanel.Location = New System.Drawing.Point(6, 17)
		Me.InstalledExtensionsTableLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
		Me.InstalledExtensionsTableLayoutPanel.MinimumSize = New System.Drawing.Size(0, 20)
		Me.InstalledExtensionsTableLayoutPanel.Name = "InstalledExtensionsTableLayoutPanel"
		Me.InstalledExtensionsTableLayoutPanel.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
		Me.InstalledExtensionsTableLayoutPanel.RowCount = 3
		Me.InstalledExtensionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.InstalledExtensionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.InstalledExtensionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.InstalledExtensionsTableLayoutPanel.Size = New System.Drawing.Size(236, 20)
		Me.InstalledExtensionsTableLayoutPanel.TabIndex = 0
		'
		'InstalledMemoryGroupBox
		'
		Me.InstalledMemoryGroupBox.AutoSize = true
		Me.InstalledMemoryGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.InstalledMemoryGroupBox.Controls.Add(Me.DramExternInfoEintrag)
		Me.InstalledMemoryGroupBox.Controls.Add(Me.EmLocalInfoEintrag)
		Me.InstalledMemoryGroupBox.Controls.Add(Me.DmLocalInfoEintrag)
		Me.InstalledMemoryGroupBox.Controls.Add(Me.PmLocalInfoEintrag)
		Me.InstalledMemoryGroupBox.Dock = System.Windows.Forms.DockStyle.Top
		Me.InstalledMemoryGroupBox.Location = New System.Drawing.Point(0, 170)
		Me.InstalledMemoryGroupBox.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
		Me.InstalledMemoryGroupBox.Name = "InstalledMemoryGroupBox"
		Me.InstalledMemoryGroupBox.Padding = New System.Windows.Forms.Padding(15, 7, 10, 5)
		Me.InstalledMemoryGroupBox.Size = New System.Drawing.Size(252, 105)
		Me.InstalledMemoryGroupBox.TabIndex = 2
		Me.InstalledMemoryGroupBox.TabStop = false
		Me.InstalledMemoryGroupBox.Text = "Installed Memory"
		'
		'InfoGroupBox
		'
		Me.InfoGroupBox.AutoSize = true
		Me.InfoGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.InfoGroupBox.Controls.Add(Me.SerialNumberEintrag)
		Me.InfoGroupBox.Controls.Add(Me.UsbSerialNoInfoEintrag)
		Me.InfoGroupBox.Controls.Add(Me.LinkAddressInfoEintrag)
		Me.InfoGroupBox.Controls.Add(Me.MacAddressInfoEintrag)
		Me.InfoGroupBox.Controls.Add(Me.IpAddressInfoEintrag)
		Me.InfoGroupBox.Controls.Add(Me.DeviceNoInfoEintrag)
		Me.InfoGroupBox.Controls.Add(Me.CpuInfoEintrag)
		Me.InfoGroupBox.Dock = System.Windows.Forms.DockStyle.Top
		Me.InfoGroupBox.Location = New System.Drawing.Point(0, 0)
		Me.InfoGroupBox.Margin = New System.Windows.Forms.Padding(0)
		Me.InfoGroupBox.Name = "InfoGroupBox"
		Me.InfoGroupBox.Padding = New System.Windows.Forms.Padding(15, 7, 10, 5)
		Me.InfoGroupBox.Size = New System.Drawing.Size(252, 165)
		Me.InfoGroupBox.TabIndex = 1
		Me.InfoGroupBox.TabStop = false
		Me.InfoGroupBox.Text = "Info"
		'
		'DramExternInfoEintrag
		'
		Me.DramExternInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.DramExternInfoEintrag.Bezeichner = "DRAM_EXTERN"
		Me.DramExternInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.DramExternInfoEintrag.Location = New System.Drawing.Point(15, 80)
		Me.DramExternInfoEintrag.Name = "DramExternInfoEintrag"
		Me.DramExternInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.DramExternInfoEintrag.TabIndex = 4
		Me.DramExternInfoEintrag.Wert = "256 MiB"
		'
		'EmLocalInfoEintrag
		'
		Me.EmLocalInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.EmLocalInfoEintrag.Bezeichner = "EM_LOCAL"
		Me.EmLocalInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.EmLocalInfoEintrag.Location = New System.Drawing.Point(15, 60)
		Me.EmLocalInfoEintrag.Name = "EmLocalInfoEintrag"
		Me.EmLocalInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.EmLocalInfoEintrag.TabIndex = 3
		Me.EmLocalInfoEintrag.Wert = "256 KiB"
		'
		'DmLocalInfoEintrag
		'
		Me.DmLocalInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.DmLocalInfoEintrag.Bezeichner = "DM_LOCAL"
		Me.DmLocalInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.DmLocalInfoEintrag.Location = New System.Drawing.Point(15, 40)
		Me.DmLocalInfoEintrag.Name = "DmLocalInfoEintrag"
		Me.DmLocalInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.DmLocalInfoEintrag.TabIndex = 2
		Me.DmLocalInfoEintrag.Wert = "256 KiB"
		'
		'PmLocalInfoEintrag
		'
		Me.PmLocalInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.PmLocalInfoEintrag.Bezeichner = "PM_LOCAL"
		Me.PmLocalInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.PmLocalInfoEintrag.Location = New System.Drawing.Point(15, 20)
		Me.PmLocalInfoEintrag.Name = "PmLocalInfoEintrag"
		Me.PmLocalInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.PmLocalInfoEintrag.TabIndex = 1
		Me.PmLocalInfoEintrag.Wert = "256 KiB"
		'
		'UsbSerialNoInfoEintrag
		'
		Me.UsbSerialNoInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.UsbSerialNoInfoEintrag.Bezeichner = "USB Serial No."
		Me.UsbSerialNoInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.UsbSerialNoInfoEintrag.Location = New System.Drawing.Point(15, 120)
		Me.UsbSerialNoInfoEintrag.Name = "UsbSerialNoInfoEintrag"
		Me.UsbSerialNoInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.UsbSerialNoInfoEintrag.TabIndex = 5
		Me.UsbSerialNoInfoEintrag.Wert = "12345"
		'
		'LinkAddressInfoEintrag
		'
		Me.LinkAddressInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.LinkAddressInfoEintrag.Bezeichner = "Link Address"
		Me.LinkAddressInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.LinkAddressInfoEintrag.Location = New System.Drawing.Point(15, 100)
		Me.LinkAddressInfoEintrag.Name = "LinkAddressInfoEintrag"
		Me.LinkAddressInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.LinkAddressInfoEintrag.TabIndex = 4
		Me.LinkAddressInfoEintrag.Wert = "1234"
		'
		'MacAddressInfoEintrag
		'
		Me.MacAddressInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.MacAddressInfoEintrag.Bezeichner = "MAC Address"
		Me.MacAddressInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.MacAddressInfoEintrag.Location = New System.Drawing.Point(15, 80)
		Me.MacAddressInfoEintrag.Name = "MacAddressInfoEintrag"
		Me.MacAddressInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.MacAddressInfoEintrag.TabIndex = 3
		Me.MacAddressInfoEintrag.Wert = "00-50-C2-0A-22-1A"
		'
		'IpAddressInfoEintrag
		'
		Me.IpAddressInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.IpAddressInfoEintrag.Bezeichner = "IP Address"
		Me.IpAddressInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.IpAddressInfoEintrag.Location = New System.Drawing.Point(15, 60)
		Me.IpAddressInfoEintrag.Name = "IpAddressInfoEintrag"
		Me.IpAddressInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.IpAddressInfoEintrag.TabIndex = 2
		Me.IpAddressInfoEintrag.Wert = "192.168.178.123"
		'
		'DeviceNoInfoEintrag
		'
		Me.DeviceNoInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.DeviceNoInfoEintrag.Bezeichner = "Device No."
		Me.DeviceNoInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.DeviceNoInfoEintrag.Location = New System.Drawing.Point(15, 40)
		Me.DeviceNoInfoEintrag.Name = "DeviceNoInfoEintrag"
		Me.DeviceNoInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.DeviceNoInfoEintrag.TabIndex = 1
		Me.DeviceNoInfoEintrag.Wert = "150 Hex"
		'
		'CpuInfoEintrag
		'
		Me.CpuInfoEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.CpuInfoEintrag.Bezeichner = "CPU"
		Me.CpuInfoEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.CpuInfoEintrag.Location = New System.Drawing.Point(15, 20)
		Me.CpuInfoEintrag.Name = "CpuInfoEintrag"
		Me.CpuInfoEintrag.Size = New System.Drawing.Size(227, 20)
		Me.CpuInfoEintrag.TabIndex = 0
		Me.CpuInfoEintrag.Wert = "T11"
		'
		'SerialNumberEintrag
		'
		Me.SerialNumberEintrag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.SerialNumberEintrag.Bezeichner = "Serial Number"
		Me.SerialNumberEintrag.Dock = System.Windows.Forms.DockStyle.Top
		Me.SerialNumberEintrag.Location = New System.Drawing.Point(15, 140)
		Me.SerialNumberEintrag.Name = "SerialNumberEintrag"
		Me.SerialNumberEintrag.Size = New System.Drawing.Size(227, 20)
		Me.SerialNumberEintrag.TabIndex = 6
		Me.SerialNumberEintrag.Wert = "ABC123"
		'
		'InfoForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = true
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ClientSize = New System.Drawing.Size(272, 357)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "InfoForm"
		Me.Padding = New System.Windows.Forms.Padding(10)
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Info"
		Me.TableLayoutPanel1.ResumeLayout(false)
		Me.TableLayoutPanel1.PerformLayout
		Me.ButtonPanel.ResumeLayout(false)
		Me.InstalledExtensionsGroupBox.ResumeLayout(false)
		Me.InstalledExtensionsGroupBox.PerformLayout
		Me.InstalledMemoryGroupBox.ResumeLayout(false)
		Me.InfoGroupBox.ResumeLayout(false)
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
	Friend WithEvents CloseButton As System.Windows.Forms.Button
	Friend WithEvents InstalledExtensionsGroupBox As System.Windows.Forms.GroupBox
	Friend WithEvents InstalledExtensionsTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents InstalledMemoryGroupBox As System.Windows.Forms.GroupBox
	Friend WithEvents DramExternInfoEintrag As InfoEintrag
	Friend WithEvents EmLocalInfoEintrag As InfoEintrag
	Friend WithEvents DmLocalInfoEintrag As InfoEintrag
	Friend WithEvents PmLocalInfoEintrag As InfoEintrag
	Friend WithEvents InfoGroupBox As System.Windows.Forms.GroupBox
	Friend WithEvents LinkAddressInfoEintrag As InfoEintrag
	Friend WithEvents MacAddressInfoEintrag As InfoEintrag
	Friend WithEvents IpAddressInfoEintrag As InfoEintrag
	Friend WithEvents DeviceNoInfoEintrag As InfoEintrag
    Friend WithEvents CpuInfoEintrag As InfoEintrag
	Friend WithEvents UsbSerialNoInfoEintrag As InfoEintrag
	Friend WithEvents SerialNumberEintrag As InfoEintrag
End Class
End Namespace
