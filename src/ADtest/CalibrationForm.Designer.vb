Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalibrationForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalibrationForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.UndoAllButton = New System.Windows.Forms.Button()
        Me.LeftButton = New System.Windows.Forms.Button()
        Me.RightButton = New System.Windows.Forms.Button()
        Me.StepGroupBox = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FilePanel = New System.Windows.Forms.Panel()
        Me.FileButton = New System.Windows.Forms.Button()
        Me.FileLabel = New System.Windows.Forms.Label()
        Me.DacPanel = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DacNumberComboBox = New System.Windows.Forms.ComboBox()
        Me.VoltagePanel = New System.Windows.Forms.Panel()
        Me.UInVoltsTextBox = New System.Windows.Forms.TextBox()
        Me.VoltLabel = New System.Windows.Forms.Label()
        Me.MeasuredVoltageLabel = New System.Windows.Forms.Label()
        Me.AdcAndPgaPanel = New System.Windows.Forms.Panel()
        Me.PgaGainComboBox = New System.Windows.Forms.ComboBox()
        Me.PgaGainLabel = New System.Windows.Forms.Label()
        Me.AdcNumberLabel = New System.Windows.Forms.Label()
        Me.AdcNumberComboBox = New System.Windows.Forms.ComboBox()
        Me.StepDiscriptionPanel = New System.Windows.Forms.Panel()
        Me.StepDiscriptionLabel = New System.Windows.Forms.Label()
        Me.EmptyPanel = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.StepGroupBox.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FilePanel.SuspendLayout()
        Me.DacPanel.SuspendLayout()
        Me.VoltagePanel.SuspendLayout()
        Me.AdcAndPgaPanel.SuspendLayout()
        Me.StepDiscriptionPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonPanel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.StepGroupBox, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(366, 355)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(13, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Label1.Size = New System.Drawing.Size(340, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Info Text"
        Me.Label1.Visible = False
        '
        'ButtonPanel
        '
        Me.ButtonPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPanel.Controls.Add(Me.UndoAllButton)
        Me.ButtonPanel.Controls.Add(Me.LeftButton)
        Me.ButtonPanel.Controls.Add(Me.RightButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonPanel.Location = New System.Drawing.Point(10, 294)
        Me.ButtonPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(346, 30)
        Me.ButtonPanel.TabIndex = 0
        '
        'UndoAllButton
        '
        Me.UndoAllButton.Location = New System.Drawing.Point(3, 5)
        Me.UndoAllButton.Name = "UndoAllButton"
        Me.UndoAllButton.Size = New System.Drawing.Size(78, 23)
        Me.UndoAllButton.TabIndex = 2
        Me.UndoAllButton.Text = "&Undo All"
        Me.UndoAllButton.UseVisualStyleBackColor = True
        '
        'LeftButton
        '
        Me.LeftButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LeftButton.Location = New System.Drawing.Point(181, 5)
        Me.LeftButton.Name = "LeftButton"
        Me.LeftButton.Size = New System.Drawing.Size(78, 23)
        Me.LeftButton.TabIndex = 0
        Me.LeftButton.Text = "&Start"
        Me.LeftButton.UseVisualStyleBackColor = True
        '
        'RightButton
        '
        Me.RightButton.Location = New System.Drawing.Point(265, 5)
        Me.RightButton.Name = "RightButton"
        Me.RightButton.Size = New System.Drawing.Size(78, 23)
        Me.RightButton.TabIndex = 1
        Me.RightButton.Text = "&Close"
        Me.RightButton.UseVisualStyleBackColor = True
        '
        'StepGroupBox
        '
        Me.StepGroupBox.AutoSize = True
        Me.StepGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StepGroupBox.Controls.Add(Me.TableLayoutPanel2)
        Me.StepGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepGroupBox.Location = New System.Drawing.Point(13, 31)
        Me.StepGroupBox.Name = "StepGroupBox"
        Me.StepGroupBox.Padding = New System.Windows.Forms.Padding(10, 7, 10, 10)
        Me.StepGroupBox.Size = New System.Drawing.Size(340, 260)
        Me.StepGroupBox.TabIndex = 1
        Me.StepGroupBox.TabStop = False
        Me.StepGroupBox.Text = "Step 1: Do the calibration"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.FilePanel, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.DacPanel, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.VoltagePanel, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.AdcAndPgaPanel, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.StepDiscriptionPanel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.EmptyPanel, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 20)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(320, 230)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'FilePanel
        '
        Me.FilePanel.Controls.Add(Me.FileButton)
        Me.FilePanel.Controls.Add(Me.FileLabel)
        Me.FilePanel.Location = New System.Drawing.Point(3, 199)
        Me.FilePanel.Name = "FilePanel"
        Me.FilePanel.Size = New System.Drawing.Size(314, 28)
        Me.FilePanel.TabIndex = 4
        '
        'FileButton
        '
        Me.FileButton.Location = New System.Drawing.Point(3, 2)
        Me.FileButton.Name = "FileButton"
        Me.FileButton.Size = New System.Drawing.Size(76, 23)
        Me.FileButton.TabIndex = 1
        Me.FileButton.Text = "Select &File"
        Me.FileButton.UseVisualStyleBackColor = True
        '
        'FileLabel
        '
        Me.FileLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.FileLabel.Location = New System.Drawing.Point(85, 5)
        Me.FileLabel.Name = "FileLabel"
        Me.FileLabel.Size = New System.Drawing.Size(226, 18)
        Me.FileLabel.TabIndex = 0
        Me.FileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DacPanel
        '
        Me.DacPanel.Controls.Add(Me.Label3)
        Me.DacPanel.Controls.Add(Me.DacNumberComboBox)
        Me.DacPanel.Location = New System.Drawing.Point(3, 165)
        Me.DacPanel.Name = "DacPanel"
        Me.DacPanel.Size = New System.Drawing.Size(314, 28)
        Me.DacPanel.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "DAC Number"
        '
        'DacNumberComboBox
        '
        Me.DacNumberComboBox.FormattingEnabled = True
        Me.DacNumberComboBox.Location = New System.Drawing.Point(88, 3)
        Me.DacNumberComboBox.Name = "DacNumberComboBox"
        Me.DacNumberComboBox.Size = New System.Drawing.Size(42, 21)
        Me.DacNumberComboBox.TabIndex = 1
        '
        'VoltagePanel
        '
        Me.VoltagePanel.Controls.Add(Me.UInVoltsTextBox)
        Me.VoltagePanel.Controls.Add(Me.VoltLabel)
        Me.VoltagePanel.Controls.Add(Me.MeasuredVoltageLabel)
        Me.VoltagePanel.Location = New System.Drawing.Point(3, 97)
        Me.VoltagePanel.Name = "VoltagePanel"
        Me.VoltagePanel.Size = New System.Drawing.Size(314, 28)
        Me.VoltagePanel.TabIndex = 1
        '
        'UInVoltsTextBox
        '
        Me.UInVoltsTextBox.Location = New System.Drawing.Point(138, 3)
        Me.UInVoltsTextBox.Name = "UInVoltsTextBox"
        Me.UInVoltsTextBox.Size = New System.Drawing.Size(100, 20)
        Me.UInVoltsTextBox.TabIndex = 1
        Me.UInVoltsTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VoltLabel
        '
        Me.VoltLabel.AutoSize = True
        Me.VoltLabel.Location = New System.Drawing.Point(244, 6)
        Me.VoltLabel.Name = "VoltLabel"
        Me.VoltLabel.Size = New System.Drawing.Size(14, 13)
        Me.VoltLabel.TabIndex = 2
        Me.VoltLabel.Text = "V"
        '
        'MeasuredVoltageLabel
        '
        Me.MeasuredVoltageLabel.AutoSize = True
        Me.MeasuredVoltageLabel.Location = New System.Drawing.Point(13, 6)
        Me.MeasuredVoltageLabel.Name = "MeasuredVoltageLabel"
        Me.MeasuredVoltageLabel.Size = New System.Drawing.Size(119, 13)
        Me.MeasuredVoltageLabel.TabIndex = 0
        Me.MeasuredVoltageLabel.Text = "Enter measured voltage"
        '
        'AdcAndPgaPanel
        '
        Me.AdcAndPgaPanel.Controls.Add(Me.PgaGainComboBox)
        Me.AdcAndPgaPanel.Controls.Add(Me.PgaGainLabel)
        Me.AdcAndPgaPanel.Controls.Add(Me.AdcNumberLabel)
        Me.AdcAndPgaPanel.Controls.Add(Me.AdcNumberComboBox)
        Me.AdcAndPgaPanel.Location = New System.Drawing.Point(3, 63)
        Me.AdcAndPgaPanel.Name = "AdcAndPgaPanel"
        Me.AdcAndPgaPanel.Size = New System.Drawing.Size(314, 28)
        Me.AdcAndPgaPanel.TabIndex = 0
        '
        'PgaGainComboBox
        '
        Me.PgaGainComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PgaGainComboBox.FormattingEnabled = True
        Me.PgaGainComboBox.Items.AddRange(New Object() {"1", "2", "4", "8"})
        Me.PgaGainComboBox.Location = New System.Drawing.Point(235, 3)
        Me.PgaGainComboBox.Name = "PgaGainComboBox"
        Me.PgaGainComboBox.Size = New System.Drawing.Size(42, 21)
        Me.PgaGainComboBox.TabIndex = 3
        '
        'PgaGainLabel
        '
        Me.PgaGainLabel.AutoSize = True
        Me.PgaGainLabel.Location = New System.Drawing.Point(175, 6)
        Me.PgaGainLabel.Name = "PgaGainLabel"
        Me.PgaGainLabel.Size = New System.Drawing.Size(54, 13)
        Me.PgaGainLabel.TabIndex = 2
        Me.PgaGainLabel.Text = "PGA-Gain"
        '
        'AdcNumberLabel
        '
        Me.AdcNumberLabel.AutoSize = True
        Me.AdcNumberLabel.Location = New System.Drawing.Point(13, 6)
        Me.AdcNumberLabel.Name = "AdcNumberLabel"
        Me.AdcNumberLabel.Size = New System.Drawing.Size(69, 13)
        Me.AdcNumberLabel.TabIndex = 0
        Me.AdcNumberLabel.Text = "ADC Number"
        '
        'AdcNumberComboBox
        '
        Me.AdcNumberComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AdcNumberComboBox.FormattingEnabled = True
        Me.AdcNumberComboBox.Items.AddRange(New Object() {"1", "2"})
        Me.AdcNumberComboBox.Location = New System.Drawing.Point(88, 3)
        Me.AdcNumberComboBox.Name = "AdcNumberComboBox"
        Me.AdcNumberComboBox.Size = New System.Drawing.Size(42, 21)
        Me.AdcNumberComboBox.TabIndex = 1
        '
        'StepDiscriptionPanel
        '
        Me.StepDiscriptionPanel.Controls.Add(Me.StepDiscriptionLabel)
        Me.StepDiscriptionPanel.Location = New System.Drawing.Point(3, 3)
        Me.StepDiscriptionPanel.Name = "StepDiscriptionPanel"
        Me.StepDiscriptionPanel.Size = New System.Drawing.Size(314, 54)
        Me.StepDiscriptionPanel.TabIndex = 0
        '
        'StepDiscriptionLabel
        '
        Me.StepDiscriptionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepDiscriptionLabel.Location = New System.Drawing.Point(0, 0)
        Me.StepDiscriptionLabel.Name = "StepDiscriptionLabel"
        Me.StepDiscriptionLabel.Size = New System.Drawing.Size(314, 54)
        Me.StepDiscriptionLabel.TabIndex = 0
        Me.StepDiscriptionLabel.Text = "Beispieltext"
        '
        'EmptyPanel
        '
        Me.EmptyPanel.Location = New System.Drawing.Point(3, 131)
        Me.EmptyPanel.Name = "EmptyPanel"
        Me.EmptyPanel.Size = New System.Drawing.Size(314, 28)
        Me.EmptyPanel.TabIndex = 2
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(366, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'Timer1
        '
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "cal"
        Me.OpenFileDialog1.Filter = "AlreVia Calibration Files (*.cal)|*.cal"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "cal"
        Me.SaveFileDialog1.Filter = "AlreVia Calibration Files (*.cal)|*.cal"
        '
        'CalibrationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(366, 355)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalibrationForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kalibrierung"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.StepGroupBox.ResumeLayout(False)
        Me.StepGroupBox.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.FilePanel.ResumeLayout(False)
        Me.DacPanel.ResumeLayout(False)
        Me.DacPanel.PerformLayout()
        Me.VoltagePanel.ResumeLayout(False)
        Me.VoltagePanel.PerformLayout()
        Me.AdcAndPgaPanel.ResumeLayout(False)
        Me.AdcAndPgaPanel.PerformLayout()
        Me.StepDiscriptionPanel.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents RightButton As System.Windows.Forms.Button
    Friend WithEvents UndoAllButton As System.Windows.Forms.Button
    Friend WithEvents LeftButton As System.Windows.Forms.Button
    Friend WithEvents StepGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StepDiscriptionPanel As System.Windows.Forms.Panel
    Friend WithEvents AdcAndPgaPanel As System.Windows.Forms.Panel
    Friend WithEvents PgaGainLabel As System.Windows.Forms.Label
    Friend WithEvents AdcNumberLabel As System.Windows.Forms.Label
    Friend WithEvents AdcNumberComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StepDiscriptionLabel As System.Windows.Forms.Label
    Friend WithEvents PgaGainComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents VoltagePanel As System.Windows.Forms.Panel
    Friend WithEvents MeasuredVoltageLabel As System.Windows.Forms.Label
    Friend WithEvents VoltLabel As System.Windows.Forms.Label
    Friend WithEvents EmptyPanel As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents DacPanel As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DacNumberComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents UInVoltsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FilePanel As System.Windows.Forms.Panel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FileLabel As System.Windows.Forms.Label
    Friend WithEvents FileButton As System.Windows.Forms.Button
End Class
End Namespace
