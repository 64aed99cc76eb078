' A TextBox that stays read-only until it is clicked or Enter is pressed, then turns yellow and
' becomes editable. Enter or a completed validation leaves edit mode and restores the saved
' colour; Escape also restores the text saved on entry. The two fields carry that state from
' EnterEditMode to LeaveEditMode.
Namespace ADtest
Public Class EditTextBox
    Inherits TextBox

    Private originalText As String
    Private originalColor As Color

    Public Sub New()
            ' A new TextBox is not read-only, so EnterEditMode returns at once and only
            ' LeaveEditMode takes effect, leaving the box read-only.
            Me.EnterEditMode()
            Me.LeaveEditMode()
        End Sub

    Private Sub NumericTextBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
      Me.EnterEditMode()
    End Sub

    Private Sub NumericTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles MyBase.PreviewKeyDown
      ' Enter on a read-only box only starts editing; without the Return, the Select below would
      ' end editing again straight away.
      If e.KeyCode = Keys.Enter And Me.ReadOnly = True Then
        Me.EnterEditMode()
        Return
      End If

      Select Case e.KeyCode
        Case Keys.Escape
          Me.Text = originalText
          Me.LeaveEditMode()
        Case Keys.Enter
          Me.LeaveEditMode()
      End Select
    End Sub

    Private Sub EnterEditMode()
      If (Not Me.ReadOnly = True) Then
        Return
      End If
      Me.originalColor = Me.BackColor
      Me.BackColor = Color.Yellow
      Me.originalText = Me.Text
      Me.ReadOnly = False
      Me.Focus()
    End Sub

    Private Sub LeaveEditMode()
      Me.BackColor = Me.originalColor
      Me.ReadOnly = True
      Me.Modified = False
    End Sub

    Private Sub NumericTextBox_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Validated
      Me.LeaveEditMode()
    End Sub

  End Class

End Namespace
