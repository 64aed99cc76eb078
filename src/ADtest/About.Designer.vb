Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panTop As System.Windows.Forms.Panel

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents pabIcon As System.Windows.Forms.PictureBox

    Friend WithEvents panMiddle As System.Windows.Forms.Panel
    Friend WithEvents labDescription As System.Windows.Forms.Label
    Friend WithEvents labWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents labVersion As System.Windows.Forms.Label
    Friend WithEvents labCopyright As System.Windows.Forms.Label
    Friend WithEvents labTitle As System.Windows.Forms.Label

    'WICHTIG: Die folgende Prozedur wird vom Windows Form-Designer benötigt.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.labDescription = New System.Windows.Forms.Label()
        Me.labTitle = New System.Windows.Forms.Label()
        Me.pabIcon = New System.Windows.Forms.PictureBox()
        Me.panMiddle = New System.Windows.Forms.Panel()
        Me.labCopyright = New System.Windows.Forms.Label()
        Me.labVersion = New System.Windows.Forms.Label()
        Me.labWebsite = New System.Windows.Forms.LinkLabel()
        Me.panTop.SuspendLayout()
        CType(Me.pabIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMiddle.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.AutoScroll = True
        Me.panTop.Controls.Add(Me.labDescription)
        Me.panTop.Controls.Add(Me.labTitle)
        Me.panTop.Controls.Add(Me.pabIcon)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(370, 73)
        Me.panTop.TabIndex = 0
        '
        'labDescription
        '
        Me.labDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labDescription.Location = New System.Drawing.Point(64, 34)
        Me.labDescription.MaximumSize = New System.Drawing.Size(294, 100)
        Me.labDescription.Name = "labDescription"
        Me.labDescription.Size = New System.Drawing.Size(294, 36)
        Me.labDescription.TabIndex = 1
        Me.labDescription.Text = "Application Description"
        '
        'labTitle
        '
        Me.labTitle.AutoSize = True
        Me.labTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labTitle.Location = New System.Drawing.Point(64, 18)
        Me.labTitle.Name = "labTitle"
        Me.labTitle.Size = New System.Drawing.Size(99, 13)
        Me.labTitle.TabIndex = 0
        Me.labTitle.Text = "Application Title"
        '
        'pabIcon
        '
        Me.pabIcon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pabIcon.Location = New System.Drawing.Point(16, 16)
        Me.pabIcon.Name = "pabIcon"
        Me.pabIcon.Size = New System.Drawing.Size(32, 32)
        Me.pabIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pabIcon.TabIndex = 8
        Me.pabIcon.TabStop = False
        '
        'panMiddle
        '
        Me.panMiddle.Controls.Add(Me.labWebsite)
        Me.panMiddle.Controls.Add(Me.labVersion)
        Me.panMiddle.Controls.Add(Me.labCopyright)
        Me.panMiddle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMiddle.Location = New System.Drawing.Point(0, 73)
        Me.panMiddle.Name = "panMiddle"
        Me.panMiddle.Size = New System.Drawing.Size(370, 90)
        Me.panMiddle.TabIndex = 1
        '
        'labCopyright
        '
        Me.labCopyright.AutoSize = True
        Me.labCopyright.Location = New System.Drawing.Point(64, 36)
        Me.labCopyright.Name = "labCopyright"
        Me.labCopyright.Size = New System.Drawing.Size(51, 13)
        Me.labCopyright.TabIndex = 1
        Me.labCopyright.Text = "Copyright"
        '
        'labVersion
        '
        Me.labVersion.AutoSize = True
        Me.labVersion.Location = New System.Drawing.Point(64, 12)
        Me.labVersion.Name = "labVersion"
        Me.labVersion.Size = New System.Drawing.Size(42, 13)
        Me.labVersion.TabIndex = 0
        Me.labVersion.Text = "Version"
        '
        'labWebsite
        '
        Me.labWebsite.AutoSize = True
        Me.labWebsite.Location = New System.Drawing.Point(64, 60)
        Me.labWebsite.Name = "labWebsite"
        Me.labWebsite.Size = New System.Drawing.Size(80, 13)
        Me.labWebsite.TabIndex = 2
        Me.labWebsite.TabStop = True
        Me.labWebsite.Text = "www.vendor.example"
        '
        'About
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 163)
        Me.Controls.Add(Me.panMiddle)
        Me.Controls.Add(Me.panTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        CType(Me.pabIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMiddle.ResumeLayout(False)
        Me.panMiddle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
