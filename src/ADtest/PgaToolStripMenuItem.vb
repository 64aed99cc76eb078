Imports System.Globalization
Imports AlreVia.Controls

Namespace ADtest
''' <summary>
''' A ToolStripMenuItem with associated PGAGain property.
''' </summary>
''' <remarks></remarks>
Public Class PgaToolStripMenuItem
    Inherits ToolStripMenuItem


    ''' <summary>
    ''' Private member variable.
    ''' </summary>
    ''' <remarks></remarks>
    Private _pgaGain As Integer

    ''' <summary>
    ''' Gets and Sets the _pgaGain member variable.
    ''' </summary>
    ''' <remarks>Checks if value is a valid PgaGain (CheckPgaGain(pgaGain)). 
    ''' Changes text of the PgaToolStripMenuItem.
    ''' </remarks>
    Friend Property PgaGain() As Integer
      Get
        Return Me._pgaGain
      End Get
      Set(ByVal value As Integer)
        ' Invalid gains are ignored silently, and the previous gain and menu text stay.
        If Not AlreVia.Controls.Aio.CheckPgaGain(value) Then
          Return
        End If
        Me._pgaGain = value
        ' The "&" makes the first digit the access key, so gain 8 shows "8" and answers to Alt+8.
        Me.Text = "&" & Me._pgaGain.ToString(CultureInfo.CurrentCulture)
      End Set
    End Property

  End Class

End Namespace
