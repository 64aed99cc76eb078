Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dio8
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WertTextBox = New System.Windows.Forms.TextBox()
        Me.IoButtonOut = New AlreVia.Controls.IOButton()
        Me.IoButtonIn = New AlreVia.Controls.IOButton()
        Me.Kanal0 = New AlreVia.Controls.DioChannel()
        Me.Kanal1 = New AlreVia.Controls.DioChannel()
        Me.Kanal2 = New AlreVia.Controls.DioChannel()
        Me.Kanal3 = New AlreVia.Controls.DioChannel()
        Me.Kanal4 = New AlreVia.Controls.DioChannel()
        Me.Kanal5 = New AlreVia.Controls.DioChannel()
        Me.Kanal6 = New AlreVia.Controls.DioChannel()
        Me.Kanal7 = New AlreVia.Controls.DioChannel()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.WertTextBox)
        Me.GroupBox1.Controls.Add(Me.IoButtonOut)
        Me.GroupBox1.Controls.Add(Me.IoButtonIn)
        Me.GroupBox1.Controls.Add(Me.Kanal0)
        Me.GroupBox1.Controls.Add(Me.Kanal1)
        Me.GroupBox1.Controls.Add(Me.Kanal2)
        Me.GroupBox1.Controls.Add(Me.Kanal3)
        Me.GroupBox1.Controls.Add(Me.Kanal4)
        Me.GroupBox1.Controls.Add(Me.Kanal5)
        Me.GroupBox1.Controls.Add(Me.Kanal6)
        Me.GroupBox1.Controls.Add(Me.Kanal7)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(130, 110)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Byte ?"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(102, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Hex"
        '
        'WertTextBox
        '
        Me.WertTextBox.BackColor = System.Drawing.Color.Teal
        Me.WertTextBox.ForeColor = System.Drawing.Color.White
        Me.WertTextBox.Location = New System.Drawing.Point(80, 19)
        Me.WertTextBox.MaxLength = 2
        Me.WertTextBox.Name = "WertTextBox"
        Me.WertTextBox.ReadOnly = True
        Me.WertTextBox.Size = New System.Drawing.Size(22, 20)
        Me.WertTextBox.TabIndex = 2
        Me.WertTextBox.TabStop = False
        Me.WertTextBox.Text = "-"
        Me.WertTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IoButtonOut
        '
        Me.IoButtonOut.CaptionMode = AlreVia.Controls.IOButton.DioCaptionMode.Output
        Me.IoButtonOut.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
        Me.IoButtonOut.Location = New System.Drawing.Point(41, 19)
        Me.IoButtonOut.MinimumSize = New System.Drawing.Size(15, 15)
        Me.IoButtonOut.Name = "IoButtonOut"
        Me.IoButtonOut.Size = New System.Drawing.Size(33, 20)
        Me.IoButtonOut.TabIndex = 1
        Me.IoButtonOut.TabStop = False
        '
        'IoButtonIn
        '
        Me.IoButtonIn.CaptionMode = AlreVia.Controls.IOButton.DioCaptionMode.Input
        Me.IoButtonIn.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.IoButtonIn.Location = New System.Drawing.Point(6, 19)
        Me.IoButtonIn.MinimumSize = New System.Drawing.Size(15, 15)
        Me.IoButtonIn.Name = "IoButtonIn"
        Me.IoButtonIn.Size = New System.Drawing.Size(33, 20)
        Me.IoButtonIn.TabIndex = 0
        Me.IoButtonIn.TabStop = False
        '
        'Kanal0
        '
        Me.Kanal0.ChannelNumber = 0
        Me.Kanal0.ChannelNumberOffsetForCaption = 0
        Me.Kanal0.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal0.InputValue = False
        Me.Kanal0.Location = New System.Drawing.Point(110, 44)
        Me.Kanal0.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal0.Name = "Kanal0"
        Me.Kanal0.OutputValue = False
        Me.Kanal0.ShowCaption = True
        Me.Kanal0.ShowIOButton = False
        Me.Kanal0.Size = New System.Drawing.Size(15, 59)
        Me.Kanal0.TabIndex = 10
        Me.Kanal0.TabStop = False
        '
        'Kanal1
        '
        Me.Kanal1.ChannelNumber = 1
        Me.Kanal1.ChannelNumberOffsetForCaption = 0
        Me.Kanal1.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal1.InputValue = False
        Me.Kanal1.Location = New System.Drawing.Point(95, 44)
        Me.Kanal1.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal1.Name = "Kanal1"
        Me.Kanal1.OutputValue = False
        Me.Kanal1.ShowCaption = True
        Me.Kanal1.ShowIOButton = False
        Me.Kanal1.Size = New System.Drawing.Size(15, 59)
        Me.Kanal1.TabIndex = 9
        Me.Kanal1.TabStop = False
        '
        'Kanal2
        '
        Me.Kanal2.ChannelNumber = 2
        Me.Kanal2.ChannelNumberOffsetForCaption = 0
        Me.Kanal2.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal2.InputValue = False
        Me.Kanal2.Location = New System.Drawing.Point(80, 44)
        Me.Kanal2.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal2.Name = "Kanal2"
        Me.Kanal2.OutputValue = False
        Me.Kanal2.ShowCaption = True
        Me.Kanal2.ShowIOButton = False
        Me.Kanal2.Size = New System.Drawing.Size(15, 59)
        Me.Kanal2.TabIndex = 8
        Me.Kanal2.TabStop = False
        '
        'Kanal3
        '
        Me.Kanal3.ChannelNumber = 3
        Me.Kanal3.ChannelNumberOffsetForCaption = 0
        Me.Kanal3.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal3.InputValue = False
        Me.Kanal3.Location = New System.Drawing.Point(65, 44)
        Me.Kanal3.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal3.Name = "Kanal3"
        Me.Kanal3.OutputValue = False
        Me.Kanal3.ShowCaption = True
        Me.Kanal3.ShowIOButton = False
        Me.Kanal3.Size = New System.Drawing.Size(15, 59)
        Me.Kanal3.TabIndex = 7
        Me.Kanal3.TabStop = False
        '
        'Kanal4
        '
        Me.Kanal4.ChannelNumber = 4
        Me.Kanal4.ChannelNumberOffsetForCaption = 0
        Me.Kanal4.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal4.InputValue = False
        Me.Kanal4.Location = New System.Drawing.Point(50, 44)
        Me.Kanal4.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal4.Name = "Kanal4"
        Me.Kanal4.OutputValue = False
        Me.Kanal4.ShowCaption = True
        Me.Kanal4.ShowIOButton = False
        Me.Kanal4.Size = New System.Drawing.Size(15, 59)
        Me.Kanal4.TabIndex = 6
        Me.Kanal4.TabStop = False
        '
        'Kanal5
        '
        Me.Kanal5.ChannelNumber = 5
        Me.Kanal5.ChannelNumberOffsetForCaption = 0
        Me.Kanal5.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal5.InputValue = False
        Me.Kanal5.Location = New System.Drawing.Point(35, 44)
        Me.Kanal5.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal5.Name = "Kanal5"
        Me.Kanal5.OutputValue = False
        Me.Kanal5.ShowCaption = True
        Me.Kanal5.ShowIOButton = False
        Me.Kanal5.Size = New System.Drawing.Size(15, 59)
        Me.Kanal5.TabIndex = 5
        Me.Kanal5.TabStop = False
        '
        'Kanal6
        '
        Me.Kanal6.ChannelNumber = 6
        Me.Kanal6.ChannelNumberOffsetForCaption = 0
        Me.Kanal6.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal6.InputValue = False
        Me.Kanal6.Location = New System.Drawing.Point(20, 44)
        Me.Kanal6.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal6.Name = "Kanal6"
        Me.Kanal6.OutputValue = False
        Me.Kanal6.ShowCaption = True
        Me.Kanal6.ShowIOButton = False
        Me.Kanal6.Size = New System.Drawing.Size(15, 59)
        Me.Kanal6.TabIndex = 4
        Me.Kanal6.TabStop = False
        '
        'Kanal7
        '
        Me.Kanal7.ChannelNumber = 7
        Me.Kanal7.ChannelNumberOffsetForCaption = 0
        Me.Kanal7.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal7.InputValue = False
        Me.Kanal7.Location = New System.Drawing.Point(5, 44)
        Me.Kanal7.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal7.Name = "Kanal7"
        Me.Kanal7.OutputValue = False
        Me.Kanal7.ShowCaption = True
        Me.Kanal7.ShowIOButton = False
        Me.Kanal7.Size = New System.Drawing.Size(15, 59)
        Me.Kanal7.TabIndex = 3
        Me.Kanal7.TabStop = False
        '
        'Dio8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Dio8"
        Me.Size = New System.Drawing.Size(130, 110)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WertTextBox As TextBox
    Friend WithEvents IoButtonOut As IOButton
    Friend WithEvents IoButtonIn As IOButton
    Friend WithEvents Kanal0 As DioChannel
    Friend WithEvents Kanal1 As DioChannel
    Friend WithEvents Kanal2 As DioChannel
    Friend WithEvents Kanal3 As DioChannel
    Friend WithEvents Kanal4 As DioChannel
    Friend WithEvents Kanal5 As DioChannel
    Friend WithEvents Kanal6 As DioChannel
    Friend WithEvents Kanal7 As DioChannel
End Class
End Namespace
