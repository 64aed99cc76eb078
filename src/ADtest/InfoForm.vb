' Displays controller details in a dialog: processor type, device number, serial number, memory
' sizes and installed extensions. The constructor builds one hidden extension display per
' extension and places it in the table layout. AnzeigeAktualisieren must then be called with a
' controller. It fills the info entries, relabels the memory entries by processor type, and lets
' each extension display decide its own visibility. The extensions group box appears only when at
' least one display reports itself installed.
Imports AlreVia.Driver
Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace ADtest
Public Class InfoForm

	Private erweiterungAnzeigen As List(Of ErweiterungAnzeige)

	Public Sub New(ByVal erweiterungen As Collection(Of Erweiterung))

		InitializeComponent()
		Init(erweiterungen)

	End Sub

	''' <summary>
	''' Rows start at 1 because i is incremented before SetRow, which leaves row 0 of the table
	''' free; three extensions land in rows 1, 2 and 3.
	''' </summary>
	Private Sub Init(ByVal erweiterungen As Collection(Of Erweiterung))
		' Code für Erweiterungsanzeige
		erweiterungAnzeigen = New List(Of ErweiterungAnzeige)
		Dim i As Integer = 0
		For Each erweiterung As Erweiterung In erweiterungen

			Dim erweiterungAnzeige As New ErweiterungAnzeige(erweiterung, AnzeigeModus.Info)
			erweiterungAnzeige.Visible = False
			erweiterungAnzeige.Dock = DockStyle.Top
			erweiterungAnzeige.Parent = InstalledExtensionsTableLayoutPanel
			i += 1
			InstalledExtensionsTableLayoutPanel.SetRow(erweiterungAnzeige, i)
			erweiterungAnzeigen.Add(erweiterungAnzeige)
		Next

	End Sub

	''' <summary>
	''' Layout is suspended so the many text and visibility changes settle in one pass before the
	''' form is recentred.
	''' </summary>
	Friend Sub AnzeigeAktualisieren(ByVal alreviaController As AlreViaController)
		Me.SuspendLayout()
		InfoWerteAnzeigen(alreviaController)
		SpeicherWerteAnzeigen(alreviaController)
		ErweiterungenWerteAnzeigen(alreviaController)

		CenterToParent()
		Me.ResumeLayout()
	End Sub

	Private Sub InfoWerteAnzeigen(ByVal alreviaController As AlreViaController)

		' T12_1 gets an explicit label because the enum's ToString would yield "T12_1" with an
		' underscore.
		If (alreviaController.ProcessorType = ProcessorType.T12_1) Then
			CpuInfoEintrag.Wert = "T12.1"
		Else
			CpuInfoEintrag.Wert = alreviaController.ProcessorType.ToString()
		End If

		' The device number comes from application settings and is shown in hexadecimal, so 26
		' becomes "1A Hex".
		DeviceNoInfoEintrag.Wert = [String].Format(CultureInfo.CurrentCulture, "{0:X} Hex", My.Settings.DeviceNumber)
		SerialNumberEintrag.Wert = alreviaController.SerialNumber

		SerialNumberEintrag.Visible = alreviaController.SerialNumberAvailable()
		' The address entries are hidden on every refresh.
		IpAddressInfoEintrag.Visible = False
		MacAddressInfoEintrag.Visible = False
		LinkAddressInfoEintrag.Visible = False
		UsbSerialNoInfoEintrag.Visible = False

	End Sub

	Private Sub SpeicherWerteAnzeigen(ByVal alreviaController As AlreViaController)

		' For both T12 variants, two entries are relabelled and reused for the CM and UM sizes,
		' and the other two are hidden.
		If (alreviaController.ProcessorType = ProcessorType.T12_1) Or (alreviaController.ProcessorType = ProcessorType.T12) Then
			PmLocalInfoEintrag.Bezeichner = "CM"
			DmLocalInfoEintrag.Visible = False
			EmLocalInfoEintrag.Visible = False
			DramExternInfoEintrag.Bezeichner = "UM"

			PmLocalInfoEintrag.Wert = alreviaController.CMSpeicherInKiB.ToString(CultureInfo.CurrentCulture) & " KiB"
			DramExternInfoEintrag.Wert = alreviaController.UMSpeicherInMiB.ToString(CultureInfo.CurrentCulture) & " MiB"
		Else
			PmLocalInfoEintrag.Wert = alreviaController.ProgrammSpeicherInKiB.ToString(CultureInfo.CurrentCulture) & " KiB"
			DmLocalInfoEintrag.Wert = alreviaController.DatenSpeicherInKiB.ToString(CultureInfo.CurrentCulture) & " KiB"
			' The extended memory entry appears only for a positive size; zero hides it.
			If (alreviaController.ErweiterterSpeicherInKiB > 0) Then
				EmLocalInfoEintrag.Visible = True
				EmLocalInfoEintrag.Wert = alreviaController.ErweiterterSpeicherInKiB.ToString(CultureInfo.CurrentCulture) & " KiB"
			Else
				EmLocalInfoEintrag.Visible = False
			End If
			DramExternInfoEintrag.Wert = alreviaController.ExternerSpeicherInMiB.ToString(CultureInfo.CurrentCulture) & " MiB"
		End If

	End Sub

	Private Sub ErweiterungenWerteAnzeigen(ByVal alreviaController As AlreViaController)
		' Erweiterungen anzeigen
		Dim installierteErweiterungVorhanden As Boolean = False
		' The flag turns true once any display reports Installiert after SetVisible; with no
		' extensions, the group box stays hidden.
		For Each erweiterungAnzeige As ErweiterungAnzeige In erweiterungAnzeigen
			erweiterungAnzeige.SetVisible(alreviaController.AlreViaSystemTypeAktuell)
			installierteErweiterungVorhanden = installierteErweiterungVorhanden OrElse erweiterungAnzeige.Installiert
		Next
		InstalledExtensionsGroupBox.Visible = installierteErweiterungVorhanden

	End Sub

	Private Sub CloseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
		Close()
	End Sub

	''' <summary>
	''' Centres the form again once it is shown, in addition to the centring done at the end of
	''' AnzeigeAktualisieren.
	''' </summary>
	Private Sub InfoForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		' CenterWindow
		CenterToParent()
	End Sub
End Class
End Namespace
