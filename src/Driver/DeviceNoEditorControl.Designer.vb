Namespace Driver

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class DeviceNoEditorControl
        Inherits System.Windows.Forms.UserControl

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

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.Label1 = New System.Windows.Forms.Label
            Me.Label2 = New System.Windows.Forms.Label
            Me.DeviceBox1 = New AlreVia.Driver.DeviceComboBox
            Me.SuspendLayout()
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(5, 3)
            Me.Label1.Margin = New System.Windows.Forms.Padding(3)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(116, 13)
            Me.Label1.TabIndex = 1
            Me.Label1.Text = "Known AlreVia-Devices"
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(114, 28)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(26, 13)
            Me.Label2.TabIndex = 2
            Me.Label2.Text = "Hex"
            '
            'DeviceBox1
            '
            Me.DeviceBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
            Me.DeviceBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.DeviceBox1.FormattingEnabled = True
            Me.DeviceBox1.ItemHeight = 18
            Me.DeviceBox1.Location = New System.Drawing.Point(5, 22)
            Me.DeviceBox1.Name = "DeviceBox1"
            Me.DeviceBox1.Size = New System.Drawing.Size(103, 24)
            Me.DeviceBox1.TabIndex = 0
            '
            'DeviceNoEditorControl
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.Label2)
            Me.Controls.Add(Me.DeviceBox1)
            Me.Controls.Add(Me.Label1)
            Me.Name = "DeviceNoEditorControl"
            Me.Padding = New System.Windows.Forms.Padding(2)
            Me.Size = New System.Drawing.Size(159, 51)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents DeviceBox1 As AlreVia.Driver.DeviceComboBox
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents Label2 As System.Windows.Forms.Label

    End Class
End Namespace
