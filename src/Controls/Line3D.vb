Namespace Controls
''' <summary>
''' Horizontal etched separator line, drawn through the middle of the control.
''' </summary>
Public Class Line3D
    Inherits System.Windows.Forms.Control

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.Selectable, False)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ControlPaint.DrawBorder3D(e.Graphics, 0, Height \ 2, Width, 2, Border3DStyle.Etched, Border3DSide.Top)
    End Sub

End Class
End Namespace
