Imports AlreVia.Driver

Namespace ADtools
	''' <exclude />
	''' <summary>
	''' Editor to allow selecting a device number from a list.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	<System.ComponentModel.Browsable(False)> _
	Friend Class DeviceNoEditor
		Inherits System.Drawing.Design.UITypeEditor
		''' <exclude />
		Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
			' The drop-down edits a plain integer device number, and the same value comes back
			' unchanged when nothing is picked.
			Dim edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService
			Dim devNoEd As DeviceNoEditorControl
			Dim newValue As Integer
			' Get the editor service.
			edSvc = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)

			' Create a new device number control and initialize it.
			devNoEd = New DeviceNoEditorControl
			' CInt turns a Nothing value into 0, so the control then opens with device number 0.
			devNoEd.DeviceNo = CInt(value)

			' Display the control in a drop-down window.
			edSvc.DropDownControl(devNoEd)
			' DropDownControl returns only after the drop-down closes, so DeviceNo now holds the
			' user's final choice.
			newValue = devNoEd.DeviceNo
			devNoEd.Dispose()
			Return newValue
		End Function
		''' <exclude />
		Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
			' Display a drop-down editor if the object is an AlreVia system object.
			If (Not context Is Nothing AndAlso (TypeOf context.Instance Is AlreViaSystem)) Then
				' Only properties of a AlreViaSystem instance get the drop-down button.
				Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
			Else
				' A null context or any other owner shows no editor button.
				Return System.Drawing.Design.UITypeEditorEditStyle.None
			End If
		End Function
	End Class
End Namespace
