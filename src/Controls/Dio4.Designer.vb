Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dio4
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
        Me.IoButtonOut = New AlreVia.Controls.IOButton()
        Me.IoButtonIn = New AlreVia.Controls.IOButton()
        Me.Kanal0 = New AlreVia.Controls.DioChannel()
        Me.Kanal1 = New AlreVia.Controls.DioChannel()
        Me.Kanal2 = New AlreVia.Controls.DioChannel()
        Me.Kanal3 = New AlreVia.Controls.DioChannel()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.IoButtonOut)
        Me.GroupBox1.Controls.Add(Me.IoButtonIn)
        Me.GroupBox1.Controls.Add(Me.Kanal0)
        Me.GroupBox1.Controls.Add(Me.Kanal1)
        Me.GroupBox1.Controls.Add(Me.Kanal2)
        Me.GroupBox1.Controls.Add(Me.Kanal3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(75, 110)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nibble ?"
        '
        'IoButtonOut
        '
        Me.IoButtonOut.CaptionMode = AlreVia.Controls.IOButton.DioCaptionMode.Output
        Me.IoButtonOut.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Output
        Me.IoButtonOut.Location = New System.Drawing.Point(39, 19)
        Me.IoButtonOut.MinimumSize = New System.Drawing.Size(15, 15)
        Me.IoButtonOut.Name = "IoButtonOut"
        Me.IoButtonOut.Size = New System.Drawing.Size(29, 20)
        Me.IoButtonOut.TabIndex = 1
        Me.IoButtonOut.TabStop = False
        '
        'IoButtonIn
        '
        Me.IoButtonIn.CaptionMode = AlreVia.Controls.IOButton.DioCaptionMode.Input
        Me.IoButtonIn.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.IoButtonIn.Location = New System.Drawing.Point(8, 19)
        Me.IoButtonIn.MinimumSize = New System.Drawing.Size(15, 15)
        Me.IoButtonIn.Name = "IoButtonIn"
        Me.IoButtonIn.Size = New System.Drawing.Size(29, 20)
        Me.IoButtonIn.TabIndex = 0
        Me.IoButtonIn.TabStop = False
        '
        'Kanal0
        '
        Me.Kanal0.ChannelNumber = 0
        Me.Kanal0.ChannelNumberOffsetForCaption = 0
        Me.Kanal0.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.Kanal0.InputValue = False
        Me.Kanal0.Location = New System.Drawing.Point(52, 45)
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
        Me.Kanal1.Location = New System.Drawing.Point(37, 45)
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
        Me.Kanal2.Location = New System.Drawing.Point(22, 45)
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
        Me.Kanal3.Location = New System.Drawing.Point(7, 45)
        Me.Kanal3.Mode = AlreVia.Controls.DioChannel.DioMode.InputAndOutput
        Me.Kanal3.Name = "Kanal3"
        Me.Kanal3.OutputValue = False
        Me.Kanal3.ShowCaption = True
        Me.Kanal3.ShowIOButton = False
        Me.Kanal3.Size = New System.Drawing.Size(15, 59)
        Me.Kanal3.TabIndex = 7
        Me.Kanal3.TabStop = False
        '
        'Dio4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Dio4"
        Me.Size = New System.Drawing.Size(75, 110)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents IoButtonOut As IOButton
    Friend WithEvents IoButtonIn As IOButton
    Friend WithEvents Kanal0 As DioChannel
    Friend WithEvents Kanal1 As DioChannel
    Friend WithEvents Kanal2 As DioChannel
    Friend WithEvents Kanal3 As DioChannel

End Class
End Namespace
