Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BootForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BootForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.AlreViaSystemTypeGroupBox = New System.Windows.Forms.GroupBox
        Me.XA20RadioButton1 = New System.Windows.Forms.RadioButton
        Me.AlreViaSystemPictureBox = New System.Windows.Forms.PictureBox
        Me.Light16RadioButton = New System.Windows.Forms.RadioButton
        Me.GoldRadioButton = New System.Windows.Forms.RadioButton
        Me.GoldIIRadioButton = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.DeviceNumberGroupBox = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.DeviceComboBox1 = New AlreVia.ADtools.DeviceComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.Panel
        Me.BootButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.GoldIIIRadioButton = New System.Windows.Forms.RadioButton
        Me.AlreViaSystemTypeGroupBox.SuspendLayout()
        CType(Me.AlreViaSystemPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DeviceNumberGroupBox.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        'Label1
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.Label1.Size = New System.Drawing.Size(247, 51)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ADtest gives you easy access to your AlreVia-System's IOs and let you calibrate the" & _
            " analog IOs." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        'AlreViaSystemTypeGroupBox
        Me.AlreViaSystemTypeGroupBox.Controls.Add(Me.GoldIIIRadioButton)
        Me.AlreViaSystemTypeGroupBox.Controls.Add(Me.XA20RadioButton1)
        Me.AlreViaSystemTypeGroupBox.Controls.Add(Me.AlreViaSystemPictureBox)
        Me.AlreViaSystemTypeGroupBox.Controls.Add(Me.Light16RadioButton)
        Me.AlreViaSystemTypeGroupBox.Controls.Add(Me.GoldRadioButton)
        Me.AlreViaSystemTypeGroupBox.Controls.Add(Me.GoldIIRadioButton)
        Me.AlreViaSystemTypeGroupBox.Controls.Add(Me.Label2)
        Me.AlreViaSystemTypeGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.AlreViaSystemTypeGroupBox.Location = New System.Drawing.Point(10, 61)
        Me.AlreViaSystemTypeGroupBox.Name = "AlreViaSystemTypeGroupBox"
        Me.AlreViaSystemTypeGroupBox.Size = New System.Drawing.Size(247, 161)
        Me.AlreViaSystemTypeGroupBox.TabIndex = 7
        Me.AlreViaSystemTypeGroupBox.TabStop = False
        Me.AlreViaSystemTypeGroupBox.Text = "Step 1"
        'XA20RadioButton1
        Me.XA20RadioButton1.AutoSize = True
        Me.XA20RadioButton1.Location = New System.Drawing.Point(25, 133)
        Me.XA20RadioButton1.Name = "XA20RadioButton1"
        Me.XA20RadioButton1.Size = New System.Drawing.Size(54, 17)
        Me.XA20RadioButton1.TabIndex = 11
        Me.XA20RadioButton1.Text = "X-A20"
        Me.XA20RadioButton1.UseVisualStyleBackColor = True
        'AlreViaSystemPictureBox
        Me.AlreViaSystemPictureBox.Image = CType(resources.GetObject("AlreViaSystemPictureBox.Image"), System.Drawing.Image)
        Me.AlreViaSystemPictureBox.Location = New System.Drawing.Point(142, 41)
        Me.AlreViaSystemPictureBox.Name = "AlreViaSystemPictureBox"
        Me.AlreViaSystemPictureBox.Size = New System.Drawing.Size(91, 63)
        Me.AlreViaSystemPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AlreViaSystemPictureBox.TabIndex = 10
        Me.AlreViaSystemPictureBox.TabStop = False
        'Light16RadioButton
        Me.Light16RadioButton.AutoSize = True
        Me.Light16RadioButton.Location = New System.Drawing.Point(25, 110)
        Me.Light16RadioButton.Name = "Light16RadioButton"
        Me.Light16RadioButton.Size = New System.Drawing.Size(101, 17)
        Me.Light16RadioButton.TabIndex = 9
        Me.Light16RadioButton.Text = "light-16 (Rev. B)"
        Me.Light16RadioButton.UseVisualStyleBackColor = True
        'GoldRadioButton
        Me.GoldRadioButton.AutoSize = True
        Me.GoldRadioButton.Location = New System.Drawing.Point(25, 87)
        Me.GoldRadioButton.Name = "GoldRadioButton"
        Me.GoldRadioButton.Size = New System.Drawing.Size(89, 17)
        Me.GoldRadioButton.TabIndex = 8
        Me.GoldRadioButton.Text = "Gold (Rev. B)"
        Me.GoldRadioButton.UseVisualStyleBackColor = True
        'GoldIIRadioButton
        Me.GoldIIRadioButton.AutoSize = True
        Me.GoldIIRadioButton.Location = New System.Drawing.Point(25, 64)
        Me.GoldIIRadioButton.Name = "GoldIIRadioButton"
        Me.GoldIIRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.GoldIIRadioButton.TabIndex = 7
        Me.GoldIIRadioButton.Text = "Gold II"
        Me.GoldIIRadioButton.UseVisualStyleBackColor = True
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Select the type of AlreVia-System:"
        'DeviceNumberGroupBox
        Me.DeviceNumberGroupBox.Controls.Add(Me.Label5)
        Me.DeviceNumberGroupBox.Controls.Add(Me.DeviceComboBox1)
        Me.DeviceNumberGroupBox.Controls.Add(Me.Label3)
        Me.DeviceNumberGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.DeviceNumberGroupBox.Location = New System.Drawing.Point(10, 222)
        Me.DeviceNumberGroupBox.Name = "DeviceNumberGroupBox"
        Me.DeviceNumberGroupBox.Padding = New System.Windows.Forms.Padding(10)
        Me.DeviceNumberGroupBox.Size = New System.Drawing.Size(247, 95)
        Me.DeviceNumberGroupBox.TabIndex = 8
        Me.DeviceNumberGroupBox.TabStop = False
        Me.DeviceNumberGroupBox.Text = "Step 2"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(130, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Hex"
        'DeviceComboBox1
        Me.DeviceComboBox1.FormattingEnabled = True
        Me.DeviceComboBox1.ItemHeight = 18
        Me.DeviceComboBox1.Location = New System.Drawing.Point(25, 59)
        Me.DeviceComboBox1.Name = "DeviceComboBox1"
        Me.DeviceComboBox1.Size = New System.Drawing.Size(101, 24)
        Me.DeviceComboBox1.TabIndex = 8
        'Label3
        Me.Label3.Location = New System.Drawing.Point(10, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 30)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Select the DeviceNumber representing the AlreVia-System you want to use:"
        'ButtonPanel
        Me.ButtonPanel.Controls.Add(Me.BootButton)
        Me.ButtonPanel.Controls.Add(Me.ExitButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonPanel.Location = New System.Drawing.Point(10, 317)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(247, 35)
        Me.ButtonPanel.TabIndex = 10
        'BootButton
        Me.BootButton.Location = New System.Drawing.Point(0, 6)
        Me.BootButton.Name = "BootButton"
        Me.BootButton.Size = New System.Drawing.Size(121, 23)
        Me.BootButton.TabIndex = 1
        Me.BootButton.Text = "&Boot"
        Me.BootButton.UseVisualStyleBackColor = True
        'ExitButton
        Me.ExitButton.CausesValidation = False
        Me.ExitButton.Location = New System.Drawing.Point(127, 6)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(120, 23)
        Me.ExitButton.TabIndex = 0
        Me.ExitButton.Text = "&Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        'GoldIIIRadioButton
        Me.GoldIIIRadioButton.AutoSize = True
        Me.GoldIIIRadioButton.Checked = True
        Me.GoldIIIRadioButton.Location = New System.Drawing.Point(25, 41)
        Me.GoldIIIRadioButton.Name = "GoldIIIRadioButton"
        Me.GoldIIIRadioButton.Size = New System.Drawing.Size(59, 17)
        Me.GoldIIIRadioButton.TabIndex = 12
        Me.GoldIIIRadioButton.Text = "Gold III"
        Me.GoldIIIRadioButton.UseVisualStyleBackColor = True
        'BootForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(267, 359)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DeviceNumberGroupBox)
        Me.Controls.Add(Me.AlreViaSystemTypeGroupBox)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BootForm"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ADtest - Boot"
        Me.AlreViaSystemTypeGroupBox.ResumeLayout(False)
        Me.AlreViaSystemTypeGroupBox.PerformLayout()
        CType(Me.AlreViaSystemPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DeviceNumberGroupBox.ResumeLayout(False)
        Me.DeviceNumberGroupBox.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AlreViaSystemTypeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AlreViaSystemPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Light16RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GoldRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GoldIIRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DeviceNumberGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DeviceComboBox1 As AlreVia.ADtools.DeviceComboBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents BootButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents XA20RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GoldIIIRadioButton As System.Windows.Forms.RadioButton
End Class
End Namespace
