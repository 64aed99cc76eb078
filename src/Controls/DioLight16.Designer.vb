Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DioLight16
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
    Me.GroupBoxDigIn = New System.Windows.Forms.GroupBox
    Me.ChannelLabel1 = New System.Windows.Forms.Label
    Me.ValueLabel1 = New System.Windows.Forms.Label
    Me.DigIn1 = New AlreVia.Controls.DioChannel
    Me.DigIn2 = New AlreVia.Controls.DioChannel
    Me.DigIn3 = New AlreVia.Controls.DioChannel
    Me.DigIn4 = New AlreVia.Controls.DioChannel
    Me.DigIn5 = New AlreVia.Controls.DioChannel
    Me.DigIn6 = New AlreVia.Controls.DioChannel
    Me.GroupBoxDigOut = New System.Windows.Forms.GroupBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.DigOut1 = New AlreVia.Controls.DioChannel
    Me.DigOut2 = New AlreVia.Controls.DioChannel
    Me.DigOut3 = New AlreVia.Controls.DioChannel
    Me.DigOut4 = New AlreVia.Controls.DioChannel
    Me.DigOut5 = New AlreVia.Controls.DioChannel
    Me.DigOut6 = New AlreVia.Controls.DioChannel
    Me.Label3 = New System.Windows.Forms.Label
    Me.GroupBoxDigIn.SuspendLayout()
    Me.GroupBoxDigOut.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBoxDigIn
    '
    Me.GroupBoxDigIn.Controls.Add(Me.ChannelLabel1)
    Me.GroupBoxDigIn.Controls.Add(Me.ValueLabel1)
    Me.GroupBoxDigIn.Controls.Add(Me.DigIn1)
    Me.GroupBoxDigIn.Controls.Add(Me.DigIn2)
    Me.GroupBoxDigIn.Controls.Add(Me.DigIn3)
    Me.GroupBoxDigIn.Controls.Add(Me.DigIn4)
    Me.GroupBoxDigIn.Controls.Add(Me.DigIn5)
    Me.GroupBoxDigIn.Controls.Add(Me.DigIn6)
    Me.GroupBoxDigIn.Dock = System.Windows.Forms.DockStyle.Left
    Me.GroupBoxDigIn.Location = New System.Drawing.Point(0, 0)
    Me.GroupBoxDigIn.Name = "GroupBoxDigIn"
    Me.GroupBoxDigIn.Size = New System.Drawing.Size(298, 71)
    Me.GroupBoxDigIn.TabIndex = 0
    Me.GroupBoxDigIn.TabStop = False
    Me.GroupBoxDigIn.Text = "DIGIN"
    '
    'ChannelLabel1
    '
    Me.ChannelLabel1.AutoSize = True
    Me.ChannelLabel1.Location = New System.Drawing.Point(73, 36)
    Me.ChannelLabel1.Name = "ChannelLabel1"
    Me.ChannelLabel1.Size = New System.Drawing.Size(46, 13)
    Me.ChannelLabel1.TabIndex = 7
    Me.ChannelLabel1.Text = "Channel"
    '
    'ValueLabel1
    '
    Me.ValueLabel1.AutoSize = True
    Me.ValueLabel1.Location = New System.Drawing.Point(73, 22)
    Me.ValueLabel1.Name = "ValueLabel1"
    Me.ValueLabel1.Size = New System.Drawing.Size(34, 13)
    Me.ValueLabel1.TabIndex = 6
    Me.ValueLabel1.Text = "Value"
    '
    'DigIn1
    '
    Me.DigIn1.ChannelNumber = 0
    Me.DigIn1.ChannelNumberOffsetForCaption = 0
    Me.DigIn1.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
    Me.DigIn1.InputValue = False
    Me.DigIn1.Location = New System.Drawing.Point(211, 23)
    Me.DigIn1.Mode = AlreVia.Controls.DioChannel.DioMode.Input
    Me.DigIn1.Name = "DigIn1"
    Me.DigIn1.OutputValue = False
    Me.DigIn1.ShowCaption = True
    Me.DigIn1.ShowIOButton = False
    Me.DigIn1.Size = New System.Drawing.Size(15, 24)
    Me.DigIn1.TabIndex = 5
    Me.DigIn1.TabStop = False
    '
    'DigIn2
    '
    Me.DigIn2.ChannelNumber = 1
    Me.DigIn2.ChannelNumberOffsetForCaption = 0
    Me.DigIn2.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
    Me.DigIn2.InputValue = False
    Me.DigIn2.Location = New System.Drawing.Point(195, 23)
    Me.DigIn2.Mode = AlreVia.Controls.DioChannel.DioMode.Input
    Me.DigIn2.Name = "DigIn2"
    Me.DigIn2.OutputValue = False
    Me.DigIn2.ShowCaption = True
    Me.DigIn2.ShowIOButton = False
    Me.DigIn2.Size = New System.Drawing.Size(15, 24)
    Me.DigIn2.TabIndex = 4
    Me.DigIn2.TabStop = False
    '
    'DigIn3
    '
    Me.DigIn3.ChannelNumber = 2
    Me.DigIn3.ChannelNumberOffsetForCaption = 0
    Me.DigIn3.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
    Me.DigIn3.InputValue = False
    Me.DigIn3.Location = New System.Drawing.Point(179, 23)
    Me.DigIn3.Mode = AlreVia.Controls.DioChannel.DioMode.Input
    Me.DigIn3.Name = "DigIn3"
    Me.DigIn3.OutputValue = False
    Me.DigIn3.ShowCaption = True
    Me.DigIn3.ShowIOButton = False
    Me.DigIn3.Size = New System.Drawing.Size(15, 24)
    Me.DigIn3.TabIndex = 3
    Me.DigIn3.TabStop = False
    '
    'DigIn4
    '
    Me.DigIn4.ChannelNumber = 3
    Me.DigIn4.ChannelNumberOffsetForCaption = 0
    Me.DigIn4.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
    Me.DigIn4.InputValue = False
    Me.DigIn4.Location = New System.Drawing.Point(163, 23)
    Me.DigIn4.Mode = AlreVia.Controls.DioChannel.DioMode.Input
    Me.DigIn4.Name = "DigIn4"
    Me.DigIn4.OutputValue = False
    Me.DigIn4.ShowCaption = True
    Me.DigIn4.ShowIOButton = False
    Me.DigIn4.Size = New System.Drawing.Size(15, 24)
    Me.DigIn4.TabIndex = 2
    Me.DigIn4.TabStop = False
    '
    'DigIn5
    '
    Me.DigIn5.ChannelNumber = 4
    Me.DigIn5.ChannelNumberOffsetForCaption = 0
    Me.DigIn5.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
    Me.DigIn5.InputValue = False
    Me.DigIn5.Location = New System.Drawing.Point(147, 23)
    Me.DigIn5.Mode = AlreVia.Controls.DioChannel.DioMode.Input
    Me.DigIn5.Name = "DigIn5"
    Me.DigIn5.OutputValue = False
    Me.DigIn5.ShowCaption = True
    Me.DigIn5.ShowIOButton = False
    Me.DigIn5.Size = New System.Drawing.Size(15, 24)
    Me.DigIn5.TabIndex = 1
    Me.DigIn5.TabStop = False
    '
    'DigIn6
    '
    Me.DigIn6.ChannelNumber = 5
    Me.DigIn6.ChannelNumberOffsetForCaption = 0
    Me.DigIn6.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
    Me.DigIn6.InputValue = False
    Me.DigIn6.Location = New System.Drawing.Point(131, 23)
    Me.DigIn6.Mode = AlreVia.Controls.DioChannel.DioMode.Input
    Me.DigIn6.Name = "DigIn6"
    Me.DigIn6.OutputValue = False
    Me.DigIn6.ShowCaption = True
    Me.DigIn6.ShowIOButton = False
    Me.DigIn6.Size = New System.Drawing.Size(15, 24)
    Me.DigIn6.TabIndex = 0
    Me.DigIn6.TabStop = False
    '
    'GroupBoxDigOut
    '
    Me.GroupBoxDigOut.Controls.Add(Me.Label1)
    Me.GroupBoxDigOut.Controls.Add(Me.DigOut1)
    Me.GroupBoxDigOut.Controls.Add(Me.DigOut2)
    Me.GroupBoxDigOut.Controls.Add(Me.DigOut3)
    Me.GroupBoxDigOut.Controls.Add(Me.DigOut4)
    Me.GroupBoxDigOut.Controls.Add(Me.DigOut5)
    Me.GroupBoxDigOut.Controls.Add(Me.DigOut6)
    Me.GroupBoxDigOut.Controls.Add(Me.Label3)
    Me.GroupBoxDigOut.Dock = System.Windows.Forms.DockStyle.Right
    Me.GroupBoxDigOut.Location = New System.Drawing.Point(304, 0)
    Me.GroupBoxDigOut.Name = "GroupBoxDigOut"
    Me.GroupBoxDigOut.Size = New System.Drawing.Size(298, 71)
    Me.GroupBoxDigOut.TabIndex = 1
    Me.GroupBoxDigOut.TabStop = False
    Me.GroupBoxDigOut.Text = "DIGOUT"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(71, 24)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(34, 13)
    Me.Label1.TabIndex = 6
    Me.Label1.Text = "Value"
    '
    'DigOut1
    '
    Me.DigOut1.ChannelNumber = 0
    Me.DigOut1.ChannelNumberOffsetForCaption = 0
    Me.DigOut1.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
    Me.DigOut1.InputValue = False
    Me.DigOut1.Location = New System.Drawing.Point(209, 16)
    Me.DigOut1.Mode = AlreVia.Controls.DioChannel.DioMode.Output
    Me.DigOut1.Name = "DigOut1"
    Me.DigOut1.OutputValue = False
    Me.DigOut1.ShowCaption = True
    Me.DigOut1.ShowIOButton = False
    Me.DigOut1.Size = New System.Drawing.Size(15, 43)
    Me.DigOut1.TabIndex = 5
    Me.DigOut1.TabStop = False
    '
    'DigOut2
    '
    Me.DigOut2.ChannelNumber = 1
    Me.DigOut2.ChannelNumberOffsetForCaption = 0
    Me.DigOut2.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
    Me.DigOut2.InputValue = False
    Me.DigOut2.Location = New System.Drawing.Point(193, 16)
    Me.DigOut2.Mode = AlreVia.Controls.DioChannel.DioMode.Output
    Me.DigOut2.Name = "DigOut2"
    Me.DigOut2.OutputValue = False
    Me.DigOut2.ShowCaption = True
    Me.DigOut2.ShowIOButton = False
    Me.DigOut2.Size = New System.Drawing.Size(15, 43)
    Me.DigOut2.TabIndex = 4
    Me.DigOut2.TabStop = False
    '
    'DigOut3
    '
    Me.DigOut3.ChannelNumber = 2
    Me.DigOut3.ChannelNumberOffsetForCaption = 0
    Me.DigOut3.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
    Me.DigOut3.InputValue = False
    Me.DigOut3.Location = New System.Drawing.Point(177, 16)
    Me.DigOut3.Mode = AlreVia.Controls.DioChannel.DioMode.Output
    Me.DigOut3.Name = "DigOut3"
    Me.DigOut3.OutputValue = False
    Me.DigOut3.ShowCaption = True
    Me.DigOut3.ShowIOButton = False
    Me.DigOut3.Size = New System.Drawing.Size(15, 43)
    Me.DigOut3.TabIndex = 3
    Me.DigOut3.TabStop = False
    '
    'DigOut4
    '
    Me.DigOut4.ChannelNumber = 3
    Me.DigOut4.ChannelNumberOffsetForCaption = 0
    Me.DigOut4.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
    Me.DigOut4.InputValue = False
    Me.DigOut4.Location = New System.Drawing.Point(161, 16)
    Me.DigOut4.Mode = AlreVia.Controls.DioChannel.DioMode.Output
    Me.DigOut4.Name = "DigOut4"
    Me.DigOut4.OutputValue = False
    Me.DigOut4.ShowCaption = True
    Me.DigOut4.ShowIOButton = False
    Me.DigOut4.Size = New System.Drawing.Size(15, 43)
    Me.DigOut4.TabIndex = 2
    Me.DigOut4.TabStop = False
    '
    'DigOut5
    '
    Me.DigOut5.ChannelNumber = 4
    Me.DigOut5.ChannelNumberOffsetForCaption = 0
    Me.DigOut5.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
    Me.DigOut5.InputValue = False
    Me.DigOut5.Location = New System.Drawing.Point(145, 16)
    Me.DigOut5.Mode = AlreVia.Controls.DioChannel.DioMode.Output
    Me.DigOut5.Name = "DigOut5"
    Me.DigOut5.OutputValue = False
    Me.DigOut5.ShowCaption = True
    Me.DigOut5.ShowIOButton = False
    Me.DigOut5.Size = New System.Drawing.Size(15, 43)
    Me.DigOut5.TabIndex = 1
    Me.DigOut5.TabStop = False
    '
    'DigOut6
    '
    Me.DigOut6.ChannelNumber = 5
    Me.DigOut6.ChannelNumberOffsetForCaption = 0
    Me.DigOut6.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
    Me.DigOut6.InputValue = False
    Me.DigOut6.Location = New System.Drawing.Point(129, 16)
    Me.DigOut6.Mode = AlreVia.Controls.DioChannel.DioMode.Output
    Me.DigOut6.Name = "DigOut6"
    Me.DigOut6.OutputValue = False
    Me.DigOut6.ShowCaption = True
    Me.DigOut6.ShowIOButton = False
    Me.DigOut6.Size = New System.Drawing.Size(15, 43)
    Me.DigOut6.TabIndex = 0
    Me.DigOut6.TabStop = False
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(71, 48)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(46, 13)
    Me.Label3.TabIndex = 7
    Me.Label3.Text = "Channel"
    '
    'DioLight16
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.GroupBoxDigIn)
    Me.Controls.Add(Me.GroupBoxDigOut)
    Me.MaximumSize = New System.Drawing.Size(602, 500)
    Me.MinimumSize = New System.Drawing.Size(602, 50)
    Me.Name = "DioLight16"
    Me.Size = New System.Drawing.Size(602, 71)
    Me.GroupBoxDigIn.ResumeLayout(False)
    Me.GroupBoxDigIn.PerformLayout()
    Me.GroupBoxDigOut.ResumeLayout(False)
    Me.GroupBoxDigOut.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents GroupBoxDigIn As System.Windows.Forms.GroupBox
  Friend WithEvents ChannelLabel1 As System.Windows.Forms.Label
  Friend WithEvents DigIn1 As AlreVia.Controls.DioChannel
  Friend WithEvents DigIn2 As AlreVia.Controls.DioChannel
  Friend WithEvents DigIn3 As AlreVia.Controls.DioChannel
  Friend WithEvents DigIn4 As AlreVia.Controls.DioChannel
  Friend WithEvents DigIn5 As AlreVia.Controls.DioChannel
  Friend WithEvents DigIn6 As AlreVia.Controls.DioChannel
  Friend WithEvents GroupBoxDigOut As System.Windows.Forms.GroupBox
  Friend WithEvents DigOut1 As AlreVia.Controls.DioChannel
  Friend WithEvents DigOut2 As AlreVia.Controls.DioChannel
  Friend WithEvents DigOut3 As AlreVia.Controls.DioChannel
  Friend WithEvents DigOut4 As AlreVia.Controls.DioChannel
  Friend WithEvents DigOut5 As AlreVia.Controls.DioChannel
  Friend WithEvents DigOut6 As AlreVia.Controls.DioChannel
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents ValueLabel1 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
End Namespace
