' A start window that lets the user choose a system type and a device number, stores both in the
' application settings, and hands the boot request to its owner through the StartAlreVia event.
' The field aktuellerZustand drives the behaviour: it decides whether closing the form is blocked,
' turned into an ExitApplication request or let through, and what the exit button does and says.
' On Load, LoadSettings runs before SetGui, so the restored choices are in place before the
' controls are enabled. While Locked, the owner can call StartSystemBereitsGebootet or
' StartTiCoRunning to get the user's Yes/No answer back through a ByRef parameter.
Namespace ADtest
''' <summary>Dieses Window wird dem Anwender als Start-Fenster präsentiert und erlaubt dem Anwender
''' das Starten eines AlreVia-Systems. Objekte dieser Klasse erkennen im Modus "Cancel" diejenigen
''' AlreVia-Systeme, die bereits im ADtest gebootet wurden.</summary>
Public Class BootForm
    ''' <summary>
    ''' Cancel means the exit button only closes this form. Exit means both the button and closing
    ''' the window ask the owner to exit. Locked means a boot is running, so the controls are
    ''' disabled and closing is blocked.
    ''' </summary>
    Friend Enum Zustand
        Cancel = 0
        [Exit] = 1
        Locked = 2
    End Enum
    ''' <summary>
    ''' The form starts in Exit, so closing a fresh start window asks the owner to end the
    ''' application.
    ''' </summary>
    Private aktuellerZustand As Zustand = Zustand.Exit
    ''' <summary>
    ''' This only stores the state. SetGui runs on Load, so a call made after Load leaves the
    ''' controls unchanged until the next SetGui.
    ''' </summary>
    Friend Sub SetAktuellenZustand(ByVal neuerZustand As Zustand)
        Me.aktuellerZustand = neuerZustand
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Private Sub Boot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings()
        SetGui()
    End Sub
    Friend Event ExitApplication(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BootForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close caused by Application.Exit always goes through, even while Locked, so the
        ' application can still shut down. In Cancel, no case matches and the close proceeds
        ' normally.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then
            Select Case Me.aktuellerZustand
                Case Zustand.Exit
                    ' The close is cancelled and turned into an ExitApplication request, leaving
                    ' the shutdown to whoever handles the event.
                    e.Cancel = True
                    RaiseEvent ExitApplication(Me, New EventArgs)
                    Exit Sub
                Case Zustand.Locked
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
    End Sub
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' Locked has no case here, so a click in that state does nothing.
        Select Case Me.aktuellerZustand
            Case Zustand.Cancel
                Me.Close()
            Case Zustand.Exit
                RaiseEvent ExitApplication(Me, New EventArgs)
        End Select
    End Sub
    Friend Sub LoadSettings()
        Dim geladenerAlreViaSystemType As AlreViaSystemType
        ' A non-Nothing result from CheckEnum is treated as an invalid stored value. For example,
        ' an integer that is not an enum member becomes Unbekannt, which the Case Else in
        ' AnpassenDesAlreViaSystemTypeKontext then turns into GoldII.
        If AlreViaController.CheckEnum( _
             GetType(AlreViaSystemType), My.Settings.AlreViaSystemType, "AlreViaSystemType") IsNot Nothing Then
            geladenerAlreViaSystemType = AlreViaSystemType.Unbekannt
        Else
            geladenerAlreViaSystemType = CType(My.Settings.AlreViaSystemType, AlreViaSystemType)
        End If
        AnpassenDesAlreViaSystemTypeKontext(geladenerAlreViaSystemType)
        Me.DeviceComboBox1.SetDeviceNumber(My.Settings.DeviceNumber)
    End Sub
   Friend Sub SaveSettings()
        My.Settings.DeviceNumber = Me.DeviceComboBox1.DeviceNumber
        ' The type is stored as an integer, which LoadSettings casts back and validates.
        My.Settings.AlreViaSystemType = CInt(Me.ausgewaehlterAlreViaSystemType)
    End Sub
    Private Sub SetGui()
        ' The Select below has no Locked case, so while Locked the button texts stay as they were
        ' and only the enabled flags change.
        Dim Enable As Boolean = (Me.aktuellerZustand <> Zustand.Locked)
        Me.AlreViaSystemTypeGroupBox.Enabled = Enable
        Me.DeviceNumberGroupBox.Enabled = Enable
        Me.ButtonPanel.Enabled = Enable
        Select Case Me.aktuellerZustand
            Case Zustand.Cancel
                Me.BootButton.Enabled = True
                Me.ExitButton.Text = "&Cancel"
            Case Zustand.Exit
                Me.BootButton.Enabled = True
                Me.ExitButton.Text = "&Exit"
        End Select
    End Sub
    ''' <summary>
    ''' This is written only by AnpassenDesAlreViaSystemTypeKontext, and read by SaveSettings and
    ''' BootButton_Click.
    ''' </summary>
    Private ausgewaehlterAlreViaSystemType As AlreViaSystemType
    Private Sub AnpassenDesAlreViaSystemTypeKontext(ByVal neuerAlreViaSystemType As AlreViaSystemType)
        Me.ausgewaehlterAlreViaSystemType = neuerAlreViaSystemType
        Select Case neuerAlreViaSystemType
            Case AlreViaSystemType.GoldIII
                Me.AlreViaSystemPictureBox.Image = My.Resources.Resources.GoldIII
                ' The radio button is checked in code so the GUI matches when the type comes from
                ' the settings rather than from a click.
                Me.GoldIIIRadioButton.Checked = True
            Case AlreViaSystemType.GoldII
                Me.AlreViaSystemPictureBox.Image = My.Resources.Resources.GoldII
                Me.GoldIIRadioButton.Checked = True
            Case AlreViaSystemType.GoldRevB
                Me.AlreViaSystemPictureBox.Image = My.Resources.Resources.Gold
                Me.GoldRadioButton.Checked = True
            Case AlreViaSystemType.Light16RevB
                Me.AlreViaSystemPictureBox.Image = My.Resources.Resources.L16
                Me.Light16RadioButton.Checked = True
            Case AlreViaSystemType.XA20RevA
                Me.AlreViaSystemPictureBox.Image = My.Resources.Resources.XA20
                XA20RadioButton1.Checked = True
            ' Any type without its own case, such as Unbekannt, is replaced by GoldII. The
            ' recursion ends after one step because GoldII has a case.
            Case Else
                AnpassenDesAlreViaSystemTypeKontext(AlreViaSystemType.GoldII)
        End Select
    End Sub
    Private Sub GoldIIIRadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoldIIIRadioButton.Click
        AnpassenDesAlreViaSystemTypeKontext(AlreViaSystemType.GoldIII)
    End Sub
    Private Sub GoldIIRadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoldIIRadioButton.Click
        AnpassenDesAlreViaSystemTypeKontext(AlreViaSystemType.GoldII)
    End Sub
    Private Sub GoldRadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoldRadioButton.Click
        AnpassenDesAlreViaSystemTypeKontext(AlreViaSystemType.GoldRevB)
    End Sub
    Private Sub Light16RadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Light16RadioButton.Click
        AnpassenDesAlreViaSystemTypeKontext(AlreViaSystemType.Light16RevB)
    End Sub
    Private Sub XA20RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XA20RadioButton1.Click
        AnpassenDesAlreViaSystemTypeKontext(AlreViaSystemType.XA20RevA)
    End Sub
    Private Function SindAlreViaSystemeKonfiguriert() As Boolean
        ' An empty device list is taken to mean that no system is configured.
        Return (Me.DeviceComboBox1.Items.Count > 0)
    End Function
    Private Shared Sub AnwenderInformierenDasKeineAlreViaSystemeKonfiguriertSind()
        MessageBox.Show("There is no AlreVia-System configured." & Chr(13) & Chr(10) & _
                        "Click OK to exit ADtest and use ADconfig to setup your AlreVia-System.", _
                        "Info", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub
    Private Sub DeviceComboBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceComboBox1.Enter
    End Sub
    Friend Event StartAlreVia(ByVal deviceNo As Int32, ByVal alreviaSystemType As AlreViaSystemType, ByVal letztesAlreViaSystemBooten As Boolean)
    ''' <summary>
    ''' Sets Locked and disables the GUI before raising StartAlreVia, so the user can neither click
    ''' again nor close the form during the boot. Only StartErfolgreich, StartFehler or
    ''' StartAbgebrochen leave Locked again.
    ''' </summary>
    Private Sub BootButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BootButton.Click
        If SindAlreViaSystemeKonfiguriert() Then
            ' The settings are saved before the boot, so the choice persists even if the boot
            ' fails.
            SaveSettings()
            ' This is True only when the form was reopened in Cancel, that is, after a system had
            ' already been booted.
            Dim letztesAlreViaSystemBooten As Boolean = (Me.aktuellerZustand = Zustand.Cancel)
            Me.aktuellerZustand = Zustand.Locked
            SetGui()
            RaiseEvent StartAlreVia(Me.DeviceComboBox1.DeviceNumber, Me.ausgewaehlterAlreViaSystemType, letztesAlreViaSystemBooten)
        Else
            ' Setting Exit first means any later close of this form also becomes an
            ' ExitApplication request.
            Me.aktuellerZustand = Zustand.Exit
            AnwenderInformierenDasKeineAlreViaSystemeKonfiguriertSind()
            RaiseEvent ExitApplication(Me, New EventArgs)
        End If
    End Sub
    Friend Sub StartErfolgreich()
        Me.aktuellerZustand = Zustand.Cancel
        ' This reuses the button handler with Nothing arguments. In Cancel it closes the form, and
        ' FormClosing lets that close through because Cancel has no case there.
        ExitButton_Click(Nothing, Nothing)
    End Sub
    Friend Sub StartFehler(ByVal message As String)
        ' A Nothing or empty message shows no box, but the state still returns to Exit.
        If Not IsNothing(message) AndAlso message <> String.Empty Then
            MessageBox.Show(message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
        End If
        Me.aktuellerZustand = Zustand.Exit
        StartAbgebrochen()
    End Sub
    Friend Sub StartAbgebrochen()
        Me.aktuellerZustand = Zustand.Exit
        ' SetGui re-enables the controls and sets the button text back to &Exit.
        SetGui()
    End Sub
    Friend Sub StartSystemBereitsGebootet(ByRef fortfahren As Windows.Forms.DialogResult)
        ' Yes is the default button. The caller reads the user's choice from the ByRef argument.
        fortfahren = MessageBox.Show( _
            "The AlreVia-system is already booted." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
            "Continue booting?", "ADtest Boot Info", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Sub
    Friend Sub StartTiCoRunning(ByRef stoppTiCo As Windows.Forms.DialogResult)
        Dim message As Text.StringBuilder = New Text.StringBuilder
        message.AppendLine("The TiCo processor is running.")
        message.AppendLine("ADtest has to stop the TiCo processor to continue.")
        message.AppendLine("Press ""No"" to prevent ADtest from stopping the TiCo processor.")
        message.AppendLine("")
        message.AppendLine("Stop TiCo Processor now?")
        ' Yes means the user agrees to stop the TiCo processor, and No means it must not be
        ' stopped. The answer goes back through stoppTiCo.
        stoppTiCo = MessageBox.Show(message.ToString(), "ADtest Boot Info", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Sub
End Class
End Namespace
