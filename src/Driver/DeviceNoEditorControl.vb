' Hosts the drop-down UI for picking a device number; DeviceNo reads DeviceBox1.DeviceNumber and
' writes through SetDeviceNumber, ignoring its Boolean result.
Namespace Driver

    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never), System.ComponentModel.Browsable(False)> _
    Partial Friend Class DeviceNoEditorControl
        Inherits System.Windows.Forms.UserControl

        Public Property DeviceNo() As Integer
            Get
                Return DeviceBox1.DeviceNumber
            End Get
            Set(ByVal value As Integer)
                DeviceBox1.SetDeviceNumber(value)
            End Set
        End Property
    End Class
End Namespace
