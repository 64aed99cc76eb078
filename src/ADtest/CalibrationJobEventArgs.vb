' Two event-argument types that carry one value from the sender to handlers: a CalibrationData
' object or a PGA gain integer. Each receives its value in the constructor and exposes it through
' a property with a private setter, so handlers can read it but not replace it.
Imports AlreVia.ADtest

Namespace ADtest
Public Class CalibrationJobEventArgs
    Inherits EventArgs

    Public Sub New(ByVal calibrationData As CalibrationData)
      Me.CalibrationData = calibrationData
    End Sub

    Private _calibrationData As CalibrationData
    Public Property CalibrationData() As CalibrationData
      Get
        Return Me._calibrationData
      End Get
      Private Set(ByVal value As CalibrationData)
        Me._calibrationData = value
      End Set
    End Property

  End Class

    Public Class PgaGainEventArgs
        Inherits EventArgs

        Public Sub New(ByVal pgaGain As Integer)
            Me.PgaGain = pgaGain
        End Sub

        Private _pgaGain As Integer
        Public Property PgaGain() As Integer
            Get
                Return Me._pgaGain
            End Get
            Private Set(ByVal value As Integer)
                Me._pgaGain = value
            End Set
        End Property

    End Class
End Namespace
