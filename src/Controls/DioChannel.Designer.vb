Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DioChannel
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
        Me.RichtungIOButton = New AlreVia.Controls.IOButton()
        Me.SuspendLayout()
        '
        'RichtungIOButton
        '
        Me.RichtungIOButton.CaptionMode = AlreVia.Controls.IOButton.DioCaptionMode.Output
        Me.RichtungIOButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RichtungIOButton.Name = "RichtungIOButton"
        Me.RichtungIOButton.Size = New System.Drawing.Size(15, 18)
        Me.RichtungIOButton.Visible = False
        '
        'DioChannel
        '
        Me.Controls.Add(Me.RichtungIOButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        Me.Name = "DioChannel"
        Me.Size = New System.Drawing.Size(15, 59)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichtungIOButton As IOButton
End Class
End Namespace
