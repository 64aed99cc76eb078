Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IOButton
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RichtungButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RichtungButton
        '
        Me.RichtungButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichtungButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RichtungButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.RichtungButton.Margin = New System.Windows.Forms.Padding(0)
        Me.RichtungButton.Name = "RichtungButton"
        Me.RichtungButton.TabStop = False
        '
        'IOButton
        '
        Me.Controls.Add(Me.RichtungButton)
        Me.Name = "IOButton"
        Me.Size = New System.Drawing.Size(33, 20)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichtungButton As System.Windows.Forms.Button
End Class
End Namespace
