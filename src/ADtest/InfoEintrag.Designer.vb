Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoEintrag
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
        Me.BezeichnerLabel = New System.Windows.Forms.Label()
        Me.WertLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BezeichnerLabel
        '
        Me.BezeichnerLabel.AutoSize = True
        Me.BezeichnerLabel.Location = New System.Drawing.Point(-3, 0)
        Me.BezeichnerLabel.Name = "BezeichnerLabel"
        Me.BezeichnerLabel.Size = New System.Drawing.Size(71, 13)
        Me.BezeichnerLabel.TabIndex = 0
        Me.BezeichnerLabel.Text = "MAC-Address"
        '
        'WertLabel
        '
        Me.WertLabel.AutoSize = True
        Me.WertLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WertLabel.Location = New System.Drawing.Point(99, 0)
        Me.WertLabel.Name = "WertLabel"
        Me.WertLabel.Size = New System.Drawing.Size(114, 13)
        Me.WertLabel.TabIndex = 1
        Me.WertLabel.Text = "00-50-C2-0A-22-1A"
        '
        'InfoEintrag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WertLabel)
        Me.Controls.Add(Me.BezeichnerLabel)
        Me.Name = "InfoEintrag"
        Me.Size = New System.Drawing.Size(214, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BezeichnerLabel As System.Windows.Forms.Label
    Friend WithEvents WertLabel As System.Windows.Forms.Label

End Class
End Namespace
