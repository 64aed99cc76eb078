' Creates one Fifo per number for an AlreViaSystem in the constructor and returns them by number
' after Tools.CheckDataNumber accepts it.
Namespace Driver

    Public Class FifoList
        Private _Fifos(255) As Fifo
        Private _AlreViaSystem As AlreViaSystem


        Friend Sub New(ByVal AlreViaSystem As AlreViaSystem)
            _AlreViaSystem = AlreViaSystem

            ' Slot 0 stays Nothing, and Fifos 1 to 255 sit at their own index in the 256-element
            ' array, so no offset is needed.
            For i As Integer = 1 To _Fifos.Length - 1
                _Fifos(i) = New Fifo(AlreViaSystem, i)
            Next
        End Sub

        <System.ComponentModel.Browsable(False)> _
        Default Public ReadOnly Property Item(ByVal fifoNumber As Integer) As Fifo
            Get
                'CheckDataNumber is also suitable for Fifos, as there are as many Fifos as Data entries
                Dim e As Exception = Tools.CheckDataNumber(fifoNumber)
                If Not e Is Nothing Then Throw e
                Return _Fifos(fifoNumber)
            End Get
        End Property
    End Class
End Namespace
