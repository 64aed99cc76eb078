Namespace Controls
''' <summary>
''' Button that selects the data direction of a digital group or channel. A click toggles
''' DataDirection and raises DataDirectionHasChanged; the owner decides what the new value means.
''' </summary>
Public Class IOButton

    ''' <summary>
    ''' Packed as one bit by Dio32 and the controller: 1 is output.
    ''' </summary>
    Public Enum DioDataDirection
        Input = 0
        Output = 1
    End Enum

    Public Enum DioCaptionMode
        Input
        Output
    End Enum

    Private _dataDirection As DioDataDirection = DioDataDirection.Input
    Private _captionMode As DioCaptionMode = DioCaptionMode.Input

    Public Event DataDirectionHasChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        InitializeComponent()
        AnsichtAktualisieren()
    End Sub

    Public Property DataDirection() As DioDataDirection
        Get
            Return _dataDirection
        End Get
        Set(ByVal value As DioDataDirection)
            _dataDirection = value
            AnsichtAktualisieren()
        End Set
    End Property

    Public Property CaptionMode() As DioCaptionMode
        Get
            Return _captionMode
        End Get
        Set(ByVal value As DioCaptionMode)
            _captionMode = value
            AnsichtAktualisieren()
        End Set
    End Property

    Private Sub AnsichtAktualisieren()
        RichtungButton.Text = If(_captionMode = DioCaptionMode.Input, "In", "Out")
        ' Same colours as the value box of Dio8: teal for input, white for output.
        RichtungButton.BackColor = If(_dataDirection = DioDataDirection.Input, Color.Teal, Color.White)
        RichtungButton.ForeColor = If(_dataDirection = DioDataDirection.Input, Color.White, Color.Black)
    End Sub

    Private Sub RichtungButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RichtungButton.Click
        DataDirection = If(_dataDirection = DioDataDirection.Input, DioDataDirection.Output, DioDataDirection.Input)
        RaiseEvent DataDirectionHasChanged(Me, New EventArgs)
    End Sub

End Class
End Namespace
