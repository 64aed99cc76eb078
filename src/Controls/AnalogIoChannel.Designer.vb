Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnalogIoChannel
    Inherits Aio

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.KanalLabel = New System.Windows.Forms.Label()
        Me.SpannungTextBox = New System.Windows.Forms.TextBox()
        Me.DigitsLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'DigitsLabel
        '
        Me.DigitsLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DigitsLabel.Name = "DigitsLabel"
        Me.DigitsLabel.Size = New System.Drawing.Size(62, 17)
        Me.DigitsLabel.Text = "0"
        Me.DigitsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SpannungTextBox
        '
        Me.SpannungTextBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.SpannungTextBox.Name = "SpannungTextBox"
        Me.SpannungTextBox.Size = New System.Drawing.Size(62, 20)
        Me.SpannungTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KanalLabel
        '
        Me.KanalLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.KanalLabel.Name = "KanalLabel"
        Me.KanalLabel.Size = New System.Drawing.Size(62, 17)
        Me.KanalLabel.Text = "0"
        Me.KanalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AnalogIoChannel
        '
        Me.Controls.Add(Me.DigitsLabel)
        Me.Controls.Add(Me.SpannungTextBox)
        Me.Controls.Add(Me.KanalLabel)
        Me.Name = "AnalogIoChannel"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(68, 65)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KanalLabel As System.Windows.Forms.Label
    Friend WithEvents SpannungTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DigitsLabel As System.Windows.Forms.Label
End Class
End Namespace
