Imports System.ComponentModel

Namespace ADtools
''' <summary>
''' Hidden from the designer and IntelliSense; it only hosts a DeviceComboBox and a hex label for
''' editing a device number.
''' </summary>
<Browsable(False)> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class DeviceNoEditorControl
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Reads and writes pass straight to DeviceBox1, so this control keeps no copy of the number.
    ''' </summary>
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
