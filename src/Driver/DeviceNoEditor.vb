Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.ComponentModel

Namespace Driver

    ''' <summary>
    ''' General type editor for device IDs (integers). Suitable for the property DeviceNo
    ''' of <see cref="AlreViaSystem"/>
    ''' </summary>
    ''' <remarks>Uses <see cref="DeviceComboBox"/>.</remarks>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False)> _
    Friend Class DeviceNoEditor
        Inherits System.Drawing.Design.UITypeEditor

        Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, _
                                     ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim editorService As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
            Using editorControl As New DeviceNoEditorControl()
                editorControl.DeviceNo = value
                ' DropDownControl returns only after the drop-down closes, so DeviceNo read below
                ' is the user's choice.
                editorService.DropDownControl(editorControl)
                ' An unconfigured value returns the first device, or -1 if no device is configured.
                Return editorControl.DeviceNo
            End Using
        End Function

        Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Drop-down only for AlreViaSystem instances; elsewhere no editor UI.
            If Not context Is Nothing AndAlso TypeOf context.Instance Is AlreViaSystem Then
                Return UITypeEditorEditStyle.DropDown
            Else
                Return UITypeEditorEditStyle.None
            End If
        End Function
    End Class
End Namespace
