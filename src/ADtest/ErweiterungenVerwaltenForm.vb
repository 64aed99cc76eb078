Imports System.Collections.ObjectModel

Namespace ADtest
Friend Class ErweiterungenVerwaltenForm

    Friend Event ErweiterungenGeaendert(ByVal sender As Object, ByVal e As EventArgs)

    Private erweiterungAnzeigen As List(Of ErweiterungAnzeige)

    Public Sub New(ByVal erweiterungen As Collection(Of Erweiterung))

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Init(erweiterungen)

    End Sub

    Private Sub Init(ByVal erweiterungen As Collection(Of Erweiterung))

        erweiterungAnzeigen = New List(Of ErweiterungAnzeige)

        'Erweiterungen einfügen
        Dim I As Integer = 1
        For Each er In erweiterungen
            Dim era As New ErweiterungAnzeige(er, AnzeigeModus.Manage)
            AddHandler era.GoldCanChecked, AddressOf CheckCanPlausibilitaet
            era.Dock = DockStyle.Top
            era.Parent = TableLayoutPanel1
            I += 1
            TableLayoutPanel1.SetRow(era, I)
            erweiterungAnzeigen.Add(era)
        Next

        'Button-Panel hinzufügen
        I += 1
        TableLayoutPanel1.SetRow(PanelButtons, I)

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Close()
    End Sub

    Friend Sub UpdateAlreViaSystemType(ByVal alreviaSystemType As AlreViaSystemType)
        For Each era In erweiterungAnzeigen
            era.SetVisible(alreviaSystemType)
        Next
    End Sub

    Private Sub ErweiterungenVerwaltenForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This is raised on every close, whether or not anything was changed.
        RaiseEvent ErweiterungenGeaendert(Me, New EventArgs)
    End Sub

    Private Sub CheckCanPlausibilitaet(ByVal sender As Object, ByVal e As EventArgs)
        For Each era In erweiterungAnzeigen
            ' Every display gets the checked one as sender, so the others can adjust their options
            ' to it.
            era.CheckGoldCanPlausibilitaet(DirectCast(sender, ErweiterungAnzeige))
        Next
    End Sub

    Private Sub ErweiterungenVerwaltenForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.CenterToParent()
    End Sub

End Class

End Namespace
