Imports System.ComponentModel

Namespace Driver

    Public Class DataList
        ''' <summary>
        ''' Holds 256 slots indexed directly by data number; the constructor fills every slot except
        ''' slot 0.
        ''' </summary>
        Private _Datas(255) As Data
        Private _AlreViaSystem As AlreViaSystem


        Friend Sub New(ByVal AlreViaSystem As AlreViaSystem)
            _AlreViaSystem = AlreViaSystem

            ' Data numbers index the array directly; slot 0 stays Nothing, leaving entries for
            ' numbers 1 to 255.
            For i As Integer = 1 To _Datas.Length - 1
                _Datas(i) = New Data(AlreViaSystem, i)
            Next
        End Sub

        ''' <summary>
        ''' Browsable(False) keeps this indexer out of designer property grids.
        ''' </summary>
        <Browsable(False)> _
        Default Public ReadOnly Property Item(ByVal dataNumber As Integer) As Data
            Get
                ' Tools.CheckDataNumber returns an exception rather than throwing one, and this
                ' getter throws it itself; only when it returns Nothing is the number used as an
                ' array index.
                Dim e As Exception = Tools.CheckDataNumber(dataNumber)
                If Not e Is Nothing Then Throw e
                Return _Datas(dataNumber)
            End Get
        End Property
    End Class
End Namespace
