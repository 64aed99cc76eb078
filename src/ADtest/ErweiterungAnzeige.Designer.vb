Option Explicit On
Option Strict On

Namespace ADtest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ErweiterungAnzeige
  Inherits System.Windows.Forms.UserControl

  'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
    Me.InstalliertCheckBox = New System.Windows.Forms.CheckBox
    Me.AnzeigeLabel = New System.Windows.Forms.Label
    Me.BeschreibungLabel = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'InstalliertCheckBox
    '
    Me.InstalliertCheckBox.AutoSize = True
    Me.InstalliertCheckBox.Location = New System.Drawing.Point(226, 1)
    Me.InstalliertCheckBox.Name = "InstalliertCheckBox"
    Me.InstalliertCheckBox.Size = New System.Drawing.Size(15, 14)
    Me.InstalliertCheckBox.TabIndex = 0
    Me.InstalliertCheckBox.UseMnemonic = False
    Me.InstalliertCheckBox.UseVisualStyleBackColor = True
    '
    'AnzeigeLabel
    '
    Me.AnzeigeLabel.AutoSize = True
    Me.AnzeigeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AnzeigeLabel.Location = New System.Drawing.Point(23, 0)
    Me.AnzeigeLabel.Name = "AnzeigeLabel"
    Me.AnzeigeLabel.Size = New System.Drawing.Size(31, 13)
    Me.AnzeigeLabel.TabIndex = 1
    Me.AnzeigeLabel.Text = "DA4"
    '
    'BeschreibungLabel
    '
    Me.BeschreibungLabel.AutoSize = True
    Me.BeschreibungLabel.Location = New System.Drawing.Point(23, 13)
    Me.BeschreibungLabel.MaximumSize = New System.Drawing.Size(190, 0)
    Me.BeschreibungLabel.Name = "BeschreibungLabel"
    Me.BeschreibungLabel.Size = New System.Drawing.Size(188, 39)
    Me.BeschreibungLabel.TabIndex = 2
    Me.BeschreibungLabel.Text = "4 Analog Outputs, 16 Bit DAC (3µs) H a n n e s L i e b l i n g s e r w e i t e r u " & _
        "n g  : - )"
    '
    'ErweiterungAnzeige
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoSize = True
    Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.Controls.Add(Me.BeschreibungLabel)
    Me.Controls.Add(Me.AnzeigeLabel)
    Me.Controls.Add(Me.InstalliertCheckBox)
    Me.Name = "ErweiterungAnzeige"
    Me.Padding = New System.Windows.Forms.Padding(10, 0, 10, 5)
    Me.Size = New System.Drawing.Size(254, 57)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents InstalliertCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents AnzeigeLabel As System.Windows.Forms.Label
  Friend WithEvents BeschreibungLabel As System.Windows.Forms.Label
End Class
End Namespace
