' Shows one ErweiterungAnzeige in Manage mode for each supplied Erweiterung, stacked as rows of
' TableLayoutPanel1 above the button panel. When any display raises GoldCanChecked, every display
' rechecks its plausibility against that sender. Closing the form always raises
' ErweiterungenGeaendert, whether or not anything was changed.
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
        Dim zeile As Integer = 1
        For Each erweiterung In erweiterungen
            Dim anzeige As New ErweiterungAnzeige(erweiterung, AnzeigeModus.Manage)
            ' Each display gets its own subscription, so a check on any of them reaches
            ' CheckCanPlausibilitaet with that display as sender.
            AddHandler anzeige.GoldCanChecked, AddressOf CheckCanPlausibilitaet
            anzeige.Dock = DockStyle.Top
            anzeige.Parent = TableLayoutPanel1
            ' The row is incremented before SetRow, so with three extensions the displays take
            ' rows 2, 3 and 4 and the button panel takes row 5.
            zeile += 1
            TableLayoutPanel1.SetRow(anzeige, zeile)
            erweiterungAnzeigen.Add(anzeige)
        Next

        'Button-Panel hinzufügen
        zeile += 1
        TableLayoutPanel1.SetRow(PanelButtons, zeile)

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Close()
    End Sub

    Friend Sub UpdateAlreViaSystemType(ByVal alreviaSystemType As AlreViaSystemType)
        For Each anzeige In erweiterungAnzeigen
            anzeige.SetVisible(alreviaSystemType)
        Next
    End Sub

    Private Sub ErweiterungenVerwaltenForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RaiseEvent ErweiterungenGeaendert(Me, New EventArgs)
    End Sub

    Private Sub CheckCanPlausibilitaet(ByVal sender As Object, ByVal e As EventArgs)
        For Each anzeige In erweiterungAnzeigen
            ' Every display receives the sender, including the sender itself.
            anzeige.CheckGoldCanPlausibilitaet(DirectCast(sender, ErweiterungAnzeige))
        Next
    End Sub

    Private Sub ErweiterungenVerwaltenForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.CenterToParent()
    End Sub

End Class

End Namespace
