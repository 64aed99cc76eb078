' Shows one Erweiterung as a title label and a description label. In Manage mode it adds a check
' box tied to the module's Installiert flag. SetVisible filters the control by system type,
' display mode and the module's flags. Ticking a GoldIIDA4 or GoldIIDA8 module on a GoldRevA or
' GoldRevB system raises GoldCanChecked. CheckGoldCanPlausibilitaet, given the control that raised
' it, unticks this control when it is a different module of those kinds.
Option Explicit On
Option Strict On

Namespace ADtest
Partial Public Class ErweiterungAnzeige

    Public WithEvents erweiterung As Erweiterung

    Private aktuellerAnzeigeModus As AnzeigeModus

    ''' <summary>
    ''' The mode is fixed for the control's lifetime. Init reads Anzeige and Beschreibung from the
    ''' passed module right away.
    ''' </summary>
    Public Sub New(ByVal erweiterung As Erweiterung, ByVal anzeigeModus As AnzeigeModus)
        InitializeComponent()
        Me.erweiterung = erweiterung
        aktuellerAnzeigeModus = anzeigeModus

        Init()
    End Sub

    Private Sub Init()
        If aktuellerAnzeigeModus = AnzeigeModus.Info Then
            Me.InstalliertCheckBox.Visible = False
            ' The check box is hidden in Info mode, so both labels move to x = 0 and keep their
            ' vertical position.
            SetLabelX(Me.AnzeigeLabel, 0)
            SetLabelX(Me.BeschreibungLabel, 0)
        Else
            Me.InstalliertCheckBox.Visible = True
            ' The binding ties the box's Checked state to Installiert, and the CheckedChanged
            ' handler below also writes Installiert directly.
            Me.InstalliertCheckBox.DataBindings.Add("Checked", erweiterung, "Installiert")
        End If

        Me.AnzeigeLabel.Text = erweiterung.Anzeige
        Me.BeschreibungLabel.Text = erweiterung.Beschreibung
    End Sub

    Private Shared Sub SetLabelX(ByVal label As System.Windows.Forms.Label, ByVal x As Integer)
        label.Location = New Point(x, label.Location.Y)
    End Sub

    ''' <summary>
    ''' Shown only for the given system type: Info mode shows installed modules, Manage mode
    ''' shows every module that is not Auto, and Unsichtbar hides it in both.
    ''' </summary>
    Friend Sub SetVisible(ByVal systemTyp As AlreViaSystemType)

        If erweiterung.AlreViaSystemType = systemTyp Then
            If ((aktuellerAnzeigeModus = AnzeigeModus.Info AndAlso erweiterung.Installiert) OrElse _
                (aktuellerAnzeigeModus = AnzeigeModus.Manage AndAlso Not erweiterung.Auto)) Then
                Visible = Not erweiterung.Unsichtbar
            Else
                Visible = False
            End If
        Else
            Visible = False
        End If
    End Sub

    Friend ReadOnly Property Installiert() As Boolean
        Get
            Return erweiterung.Installiert
        End Get
    End Property

    ''' <summary>
    ''' Only ticking can raise GoldCanChecked. When CheckGoldCanPlausibilitaet clears the box,
    ''' Installiert becomes False here, so no event is raised and no loop starts.
    ''' </summary>
    Private Sub InstalliertCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstalliertCheckBox.CheckedChanged
        With erweiterung
            .Installiert = Me.InstalliertCheckBox.Checked
            If .Installiert Then
                If .AlreViaSystemType = AlreViaSystemType.GoldRevA OrElse _
                    .AlreViaSystemType = AlreViaSystemType.GoldRevB Then
                    If .Typ = ErweiterungsTyp.GoldIIDA4 OrElse _
                       .Typ = ErweiterungsTyp.GoldIIDA8 Then
                        RaiseEvent GoldCanChecked(Me, New System.EventArgs)
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Passing the control that raised GoldCanChecked leaves that control ticked. Any other
    ''' GoldIIDA4 or GoldIIDA8 control on a GoldRevA or GoldRevB system gets both its module flag
    ''' and its box cleared. Calling this on every control therefore leaves only the sender ticked
    ''' among them.
    ''' </summary>
    Friend Sub CheckGoldCanPlausibilitaet(ByVal andereAnzeige As ErweiterungAnzeige)
        With erweiterung
            If .AlreViaSystemType = AlreViaSystemType.GoldRevA OrElse _
                .AlreViaSystemType = AlreViaSystemType.GoldRevB Then
                If .Typ = ErweiterungsTyp.GoldIIDA4 OrElse _
                   .Typ = ErweiterungsTyp.GoldIIDA8 Then
                    If andereAnzeige IsNot Me Then
                        erweiterung.Installiert = False
                        Me.InstalliertCheckBox.Checked = False
                    End If
                End If
            End If
        End With
    End Sub


    Friend Event GoldCanChecked(ByVal sender As System.Object, ByVal e As System.EventArgs)

End Class
End Namespace
