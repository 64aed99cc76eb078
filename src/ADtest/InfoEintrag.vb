Imports System.Windows.Forms
Imports System.Drawing

Namespace ADtest
''' <summary>
''' A Bezeichner - Wert - Pair Control
''' </summary>
Public Class InfoEintrag


#Region "Public Properties"
    ''' <summary>Gets or sets the text for the description</summary>
    Public Property Bezeichner() As String
        Set(ByVal value As String)
            ' The label auto-sizes to the new text, but the value label stays fixed at x 99.
            Me.BezeichnerLabel.Text = value
        End Set
        Get
            Return (Me.BezeichnerLabel.Text)
        End Get
    End Property

    ''' <summary>Gets or sets the text for the value</summary>
    Public Property Wert() As String
        Set(ByVal value As String)
            Me.WertLabel.Text = value
        End Set
        Get
            ' No separate field is kept; this returns what the label currently shows, including
            ' its designer default.
            Return (Me.WertLabel.Text)
        End Get
    End Property
#End Region


End Class
End Namespace
