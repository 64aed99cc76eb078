Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Counter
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
        Me.CBCounterMode = New System.Windows.Forms.ComboBox()
        Me.GBCounter = New System.Windows.Forms.GroupBox()
        Me.TBPWMDuty = New System.Windows.Forms.TextBox()
        Me.TBPWMFreq = New System.Windows.Forms.TextBox()
        Me.TBCntValue = New System.Windows.Forms.TextBox()
        Me.BtnClear = New System.Windows.Forms.Button()
        Me.CBPWMEdge = New System.Windows.Forms.ComboBox()
        Me.CBPwmInput = New System.Windows.Forms.ComboBox()
        Me.CBClrInput = New System.Windows.Forms.ComboBox()
        Me.Line3D1 = New AlreVia.Controls.Line3D()
        Me.CBInvertInputB = New System.Windows.Forms.CheckBox()
        Me.CBInvertInputA = New System.Windows.Forms.CheckBox()
        Me.CBClearMode = New System.Windows.Forms.ComboBox()
        Me.GBDescription = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TBRealFreq = New System.Windows.Forms.TextBox()
        Me.GBCounter.SuspendLayout()
        Me.GBDescription.SuspendLayout()
        Me.SuspendLayout()
        '
        'CBCounterMode
        '
        Me.CBCounterMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCounterMode.FormattingEnabled = True
        Me.CBCounterMode.Items.AddRange(New Object() {"CLK/DIR", "AB"})
        Me.CBCounterMode.Location = New System.Drawing.Point(4, 15)
        Me.CBCounterMode.Name = "CBCounterMode"
        Me.CBCounterMode.Size = New System.Drawing.Size(91, 21)
        Me.CBCounterMode.TabIndex = 0
        '
        'GBCounter
        '
        Me.GBCounter.Controls.Add(Me.TBRealFreq)
        Me.GBCounter.Controls.Add(Me.TBPWMDuty)
        Me.GBCounter.Controls.Add(Me.TBPWMFreq)
        Me.GBCounter.Controls.Add(Me.TBCntValue)
        Me.GBCounter.Controls.Add(Me.BtnClear)
        Me.GBCounter.Controls.Add(Me.CBPWMEdge)
        Me.GBCounter.Controls.Add(Me.CBPwmInput)
        Me.GBCounter.Controls.Add(Me.CBClrInput)
        Me.GBCounter.Controls.Add(Me.Line3D1)
        Me.GBCounter.Controls.Add(Me.CBInvertInputB)
        Me.GBCounter.Controls.Add(Me.CBInvertInputA)
        Me.GBCounter.Controls.Add(Me.CBClearMode)
        Me.GBCounter.Controls.Add(Me.CBCounterMode)
        Me.GBCounter.Dock = System.Windows.Forms.DockStyle.Left
        Me.GBCounter.Location = New System.Drawing.Point(118, 0)
        Me.GBCounter.Margin = New System.Windows.Forms.Padding(6)
        Me.GBCounter.Name = "GBCounter"
        Me.GBCounter.Size = New System.Drawing.Size(99, 362)
        Me.GBCounter.TabIndex = 1
        Me.GBCounter.TabStop = False
        Me.GBCounter.Text = "GBCounter"
        '
        'TBPWMDuty
        '
        Me.TBPWMDuty.BackColor = System.Drawing.Color.Teal
        Me.TBPWMDuty.ForeColor = System.Drawing.Color.White
        Me.TBPWMDuty.Location = New System.Drawing.Point(4, 305)
        Me.TBPWMDuty.Name = "TBPWMDuty"
        Me.TBPWMDuty.ReadOnly = True
        Me.TBPWMDuty.Size = New System.Drawing.Size(91, 20)
        Me.TBPWMDuty.TabIndex = 11
        Me.TBPWMDuty.Text = "0,0 %"
        Me.TBPWMDuty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBPWMFreq
        '
        Me.TBPWMFreq.BackColor = System.Drawing.Color.Teal
        Me.TBPWMFreq.ForeColor = System.Drawing.Color.White
        Me.TBPWMFreq.Location = New System.Drawing.Point(4, 277)
        Me.TBPWMFreq.Name = "TBPWMFreq"
        Me.TBPWMFreq.ReadOnly = True
        Me.TBPWMFreq.Size = New System.Drawing.Size(91, 20)
        Me.TBPWMFreq.TabIndex = 10
        Me.TBPWMFreq.Text = "0 mHz"
        Me.TBPWMFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBCntValue
        '
        Me.TBCntValue.BackColor = System.Drawing.Color.Teal
        Me.TBCntValue.ForeColor = System.Drawing.Color.White
        Me.TBCntValue.Location = New System.Drawing.Point(4, 217)
        Me.TBCntValue.Name = "TBCntValue"
        Me.TBCntValue.ReadOnly = True
        Me.TBCntValue.Size = New System.Drawing.Size(91, 20)
        Me.TBCntValue.TabIndex = 9
        Me.TBCntValue.Text = "0"
        Me.TBCntValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnClear
        '
        Me.BtnClear.Location = New System.Drawing.Point(4, 246)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(91, 23)
        Me.BtnClear.TabIndex = 8
        Me.BtnClear.Text = "Clear Counter"
        Me.BtnClear.UseVisualStyleBackColor = True
        '
        'CBPWMEdge
        '
        Me.CBPWMEdge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPWMEdge.FormattingEnabled = True
        Me.CBPWMEdge.Items.AddRange(New Object() {"Positive", "Negative"})
        Me.CBPWMEdge.Location = New System.Drawing.Point(4, 172)
        Me.CBPWMEdge.Name = "CBPWMEdge"
        Me.CBPWMEdge.Size = New System.Drawing.Size(91, 21)
        Me.CBPWMEdge.TabIndex = 7
        '
        'CBPwmInput
        '
        Me.CBPwmInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPwmInput.FormattingEnabled = True
        Me.CBPwmInput.Items.AddRange(New Object() {"A/CLK", "B/DIR", "CLR/LATCH"})
        Me.CBPwmInput.Location = New System.Drawing.Point(4, 145)
        Me.CBPwmInput.Name = "CBPwmInput"
        Me.CBPwmInput.Size = New System.Drawing.Size(91, 21)
        Me.CBPwmInput.TabIndex = 6
        '
        'CBClrInput
        '
        Me.CBClrInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBClrInput.FormattingEnabled = True
        Me.CBClrInput.Items.AddRange(New Object() {"Disabled", "Clear", "Latch"})
        Me.CBClrInput.Location = New System.Drawing.Point(4, 118)
        Me.CBClrInput.Name = "CBClrInput"
        Me.CBClrInput.Size = New System.Drawing.Size(91, 21)
        Me.CBClrInput.TabIndex = 5
        '
        'Line3D1
        '
        Me.Line3D1.Location = New System.Drawing.Point(1, 189)
        Me.Line3D1.Name = "Line3D1"
        Me.Line3D1.Size = New System.Drawing.Size(97, 23)
        Me.Line3D1.TabIndex = 4
        Me.Line3D1.Text = "Line3D1"
        '
        'CBInvertInputB
        '
        Me.CBInvertInputB.AutoSize = True
        Me.CBInvertInputB.Location = New System.Drawing.Point(6, 92)
        Me.CBInvertInputB.Name = "CBInvertInputB"
        Me.CBInvertInputB.Size = New System.Drawing.Size(51, 17)
        Me.CBInvertInputB.TabIndex = 3
        Me.CBInvertInputB.Text = "B/Dir"
        Me.CBInvertInputB.UseVisualStyleBackColor = True
        '
        'CBInvertInputA
        '
        Me.CBInvertInputA.AutoSize = True
        Me.CBInvertInputA.Location = New System.Drawing.Point(6, 69)
        Me.CBInvertInputA.Name = "CBInvertInputA"
        Me.CBInvertInputA.Size = New System.Drawing.Size(65, 17)
        Me.CBInvertInputA.TabIndex = 2
        Me.CBInvertInputA.Text = "A/Clock"
        Me.CBInvertInputA.UseVisualStyleBackColor = True
        '
        'CBClearMode
        '
        Me.CBClearMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBClearMode.FormattingEnabled = True
        Me.CBClearMode.Items.AddRange(New Object() {"Common", "A & B & CLR"})
        Me.CBClearMode.Location = New System.Drawing.Point(4, 42)
        Me.CBClearMode.Name = "CBClearMode"
        Me.CBClearMode.Size = New System.Drawing.Size(91, 21)
        Me.CBClearMode.TabIndex = 1
        '
        'GBDescription
        '
        Me.GBDescription.Controls.Add(Me.Label11)
        Me.GBDescription.Controls.Add(Me.Label10)
        Me.GBDescription.Controls.Add(Me.Label9)
        Me.GBDescription.Controls.Add(Me.Label8)
        Me.GBDescription.Controls.Add(Me.Label7)
        Me.GBDescription.Controls.Add(Me.Label6)
        Me.GBDescription.Controls.Add(Me.Label5)
        Me.GBDescription.Controls.Add(Me.Label4)
        Me.GBDescription.Controls.Add(Me.Label3)
        Me.GBDescription.Controls.Add(Me.Label2)
        Me.GBDescription.Controls.Add(Me.Label1)
        Me.GBDescription.Dock = System.Windows.Forms.DockStyle.Left
        Me.GBDescription.Location = New System.Drawing.Point(0, 0)
        Me.GBDescription.Margin = New System.Windows.Forms.Padding(6)
        Me.GBDescription.Name = "GBDescription"
        Me.GBDescription.Size = New System.Drawing.Size(118, 362)
        Me.GBDescription.TabIndex = 2
        Me.GBDescription.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 308)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "PWM Duty Cycle"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 280)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "PWM Frequency"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 251)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Clear Counter"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Counter Value"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "PWM Ref. Edge"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "PWM Input"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "CLR/LATCH Input"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Invert Inputs"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Clear Mode"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Counter Mode"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 335)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Real Frequency"
        '
        'TBRealFreq
        '
        Me.TBRealFreq.BackColor = System.Drawing.Color.Teal
        Me.TBRealFreq.ForeColor = System.Drawing.Color.White
        Me.TBRealFreq.Location = New System.Drawing.Point(4, 332)
        Me.TBRealFreq.Name = "TBRealFreq"
        Me.TBRealFreq.ReadOnly = True
        Me.TBRealFreq.Size = New System.Drawing.Size(91, 20)
        Me.TBRealFreq.TabIndex = 12
        Me.TBRealFreq.Text = "0 mHz"
        Me.TBRealFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Counter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.GBCounter)
        Me.Controls.Add(Me.GBDescription)
        Me.Name = "Counter"
        Me.Size = New System.Drawing.Size(217, 362)
        Me.GBCounter.ResumeLayout(False)
        Me.GBCounter.PerformLayout()
        Me.GBDescription.ResumeLayout(False)
        Me.GBDescription.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CBCounterMode As System.Windows.Forms.ComboBox
    Friend WithEvents GBCounter As System.Windows.Forms.GroupBox
    Friend WithEvents CBClearMode As System.Windows.Forms.ComboBox
    Friend WithEvents CBPWMEdge As System.Windows.Forms.ComboBox
    Friend WithEvents CBPwmInput As System.Windows.Forms.ComboBox
    Friend WithEvents CBClrInput As System.Windows.Forms.ComboBox
    Friend WithEvents Line3D1 As AlreVia.Controls.Line3D
    Friend WithEvents CBInvertInputB As System.Windows.Forms.CheckBox
    Friend WithEvents CBInvertInputA As System.Windows.Forms.CheckBox
    Friend WithEvents GBDescription As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TBCntValue As System.Windows.Forms.TextBox
    Friend WithEvents TBPWMDuty As System.Windows.Forms.TextBox
    Friend WithEvents TBPWMFreq As System.Windows.Forms.TextBox
    Friend WithEvents TBRealFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label

End Class
End Namespace
