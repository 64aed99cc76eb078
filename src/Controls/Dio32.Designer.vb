Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dio32
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl überschreibt den Löschvorgang zum Bereinigen der Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DIO8Byte3 = New AlreVia.Controls.Dio8()
        Me.DIO8Byte2 = New AlreVia.Controls.Dio8()
        Me.DIO8Byte1 = New AlreVia.Controls.Dio8()
        Me.DIO8Byte0 = New AlreVia.Controls.Dio8()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.DIO8Byte3)
        Me.GroupBox1.Controls.Add(Me.DIO8Byte2)
        Me.GroupBox1.Controls.Add(Me.DIO8Byte1)
        Me.GroupBox1.Controls.Add(Me.DIO8Byte0)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(602, 130)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "DIO 00..31"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Output"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Input"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Channel"
        '
        'DIO8Byte3
        '
        Me.DIO8Byte3.ByteNumber = 3
        Me.DIO8Byte3.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DIO8Byte3.InputValue = 0
        Me.DIO8Byte3.Location = New System.Drawing.Point(56, 12)
        Me.DIO8Byte3.MaximumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte3.MinimumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte3.Name = "DIO8Byte3"
        Me.DIO8Byte3.OutputValue = 0
        Me.DIO8Byte3.Size = New System.Drawing.Size(130, 110)
        Me.DIO8Byte3.TabIndex = 0
        '
        'DIO8Byte2
        '
        Me.DIO8Byte2.ByteNumber = 2
        Me.DIO8Byte2.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DIO8Byte2.InputValue = 0
        Me.DIO8Byte2.Location = New System.Drawing.Point(192, 12)
        Me.DIO8Byte2.MaximumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte2.MinimumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte2.Name = "DIO8Byte2"
        Me.DIO8Byte2.OutputValue = 0
        Me.DIO8Byte2.Size = New System.Drawing.Size(130, 110)
        Me.DIO8Byte2.TabIndex = 1
        '
        'DIO8Byte1
        '
        Me.DIO8Byte1.ByteNumber = 1
        Me.DIO8Byte1.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DIO8Byte1.InputValue = 0
        Me.DIO8Byte1.Location = New System.Drawing.Point(328, 12)
        Me.DIO8Byte1.MaximumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte1.MinimumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte1.Name = "DIO8Byte1"
        Me.DIO8Byte1.OutputValue = 0
        Me.DIO8Byte1.Size = New System.Drawing.Size(130, 110)
        Me.DIO8Byte1.TabIndex = 2
        '
        'DIO8Byte0
        '
        Me.DIO8Byte0.ByteNumber = 0
        Me.DIO8Byte0.DataDirection = AlreVia.Controls.IOButton.DioDataDirection.Input
        Me.DIO8Byte0.InputValue = 0
        Me.DIO8Byte0.Location = New System.Drawing.Point(464, 12)
        Me.DIO8Byte0.MaximumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte0.MinimumSize = New System.Drawing.Size(130, 110)
        Me.DIO8Byte0.Name = "DIO8Byte0"
        Me.DIO8Byte0.OutputValue = 0
        Me.DIO8Byte0.Size = New System.Drawing.Size(130, 110)
        Me.DIO8Byte0.TabIndex = 3
        '
        'Dio32
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Dio32"
        Me.Size = New System.Drawing.Size(602, 130)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DIO8Byte3 As Dio8
    Friend WithEvents DIO8Byte2 As Dio8
    Friend WithEvents DIO8Byte1 As Dio8
    Friend WithEvents DIO8Byte0 As Dio8
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region

End Class
End Namespace
