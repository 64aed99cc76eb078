Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CounterForm
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form-Designer generierter Code"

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
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Counter7 = New AlreVia.Controls.Counter
        Me.Counter6 = New AlreVia.Controls.Counter
        Me.Counter5 = New AlreVia.Controls.Counter
        Me.Counter4 = New AlreVia.Controls.Counter
        Me.Counter3 = New AlreVia.Controls.Counter
        Me.Counter2 = New AlreVia.Controls.Counter
        Me.Counter1 = New AlreVia.Controls.Counter
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.Counter1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Counter2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Counter3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Counter4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Counter5)
        Me.FlowLayoutPanel1.Controls.Add(Me.Counter6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Counter7)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(853, 368)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'Counter7
        '
        Me.Counter7.AutoSize = True
        Me.Counter7.CounterNumber = 7
        Me.Counter7.DescriptionVisible = False
        Me.Counter7.Location = New System.Drawing.Point(751, 3)
        Me.Counter7.MinimumSize = New System.Drawing.Size(99, 362)
        Me.Counter7.Name = "Counter7"
        Me.Counter7.Size = New System.Drawing.Size(99, 362)
        Me.Counter7.TabIndex = 6
        '
        'Counter6
        '
        Me.Counter6.AutoSize = True
        Me.Counter6.CounterNumber = 6
        Me.Counter6.DescriptionVisible = False
        Me.Counter6.Location = New System.Drawing.Point(646, 3)
        Me.Counter6.MinimumSize = New System.Drawing.Size(99, 362)
        Me.Counter6.Name = "Counter6"
        Me.Counter6.Size = New System.Drawing.Size(99, 362)
        Me.Counter6.TabIndex = 7
        '
        'Counter5
        '
        Me.Counter5.AutoSize = True
        Me.Counter5.CounterNumber = 5
        Me.Counter5.DescriptionVisible = False
        Me.Counter5.Location = New System.Drawing.Point(541, 3)
        Me.Counter5.MinimumSize = New System.Drawing.Size(99, 362)
        Me.Counter5.Name = "Counter5"
        Me.Counter5.Size = New System.Drawing.Size(99, 362)
        Me.Counter5.TabIndex = 8
        '
        'Counter4
        '
        Me.Counter4.AutoSize = True
        Me.Counter4.CounterNumber = 4
        Me.Counter4.DescriptionVisible = False
        Me.Counter4.Location = New System.Drawing.Point(436, 3)
        Me.Counter4.MinimumSize = New System.Drawing.Size(99, 362)
        Me.Counter4.Name = "Counter4"
        Me.Counter4.Size = New System.Drawing.Size(99, 362)
        Me.Counter4.TabIndex = 9
        '
        'Counter3
        '
        Me.Counter3.AutoSize = True
        Me.Counter3.CounterNumber = 3
        Me.Counter3.DescriptionVisible = False
        Me.Counter3.Location = New System.Drawing.Point(331, 3)
        Me.Counter3.MinimumSize = New System.Drawing.Size(99, 362)
        Me.Counter3.Name = "Counter3"
        Me.Counter3.Size = New System.Drawing.Size(99, 362)
        Me.Counter3.TabIndex = 10
        '
        'Counter2
        '
        Me.Counter2.AutoSize = True
        Me.Counter2.CounterNumber = 2
        Me.Counter2.DescriptionVisible = False
        Me.Counter2.Location = New System.Drawing.Point(226, 3)
        Me.Counter2.MinimumSize = New System.Drawing.Size(99, 362)
        Me.Counter2.Name = "Counter2"
        Me.Counter2.Size = New System.Drawing.Size(99, 362)
        Me.Counter2.TabIndex = 11
        '
        'Counter1
        '
        Me.Counter1.AutoSize = True
        Me.Counter1.CounterNumber = 1
        Me.Counter1.DescriptionVisible = True
        Me.Counter1.Location = New System.Drawing.Point(3, 3)
        Me.Counter1.MinimumSize = New System.Drawing.Size(99, 362)
        Me.Counter1.Name = "Counter1"
        Me.Counter1.Size = New System.Drawing.Size(217, 362)
        Me.Counter1.TabIndex = 12
        '
        'CounterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(878, 375)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CounterForm"
        Me.Text = "Counter"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Counter1 As Controls.Counter
    Friend WithEvents Counter2 As Controls.Counter
    Friend WithEvents Counter3 As Controls.Counter
    Friend WithEvents Counter4 As Controls.Counter
    Friend WithEvents Counter5 As Controls.Counter
    Friend WithEvents Counter6 As Controls.Counter
    Friend WithEvents Counter7 As Controls.Counter


#End Region

End Class
End Namespace
