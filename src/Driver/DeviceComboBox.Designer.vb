Namespace Driver

    Partial Public Class DeviceComboBox
        Inherits System.Windows.Forms.ComboBox

        Private components As System.ComponentModel.IContainer

        Friend WithEvents IL As System.Windows.Forms.ImageList

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceComboBox))
            Me.IL = New System.Windows.Forms.ImageList(Me.components)
            Me.SuspendLayout()
            '
            'IL
            '
            Me.IL.ImageStream = CType(resources.GetObject("IL.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.IL.TransparentColor = System.Drawing.Color.White
            Me.IL.Images.SetKeyName(0, "")
            Me.IL.Images.SetKeyName(1, "")
            Me.IL.Images.SetKeyName(2, "USB_breit_gest.bmp")
            Me.IL.Images.SetKeyName(3, "")
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
