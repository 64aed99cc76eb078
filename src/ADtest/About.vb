Namespace ADtest
Public Class About

    Private _Hauptformular As Form
    Private _Versionszusatz As String

    ''' <summary>
    ''' hauptformular must not be Nothing and must have an icon; About_Load reads both.
    ''' </summary>
    Public Sub New(ByVal hauptformular As Form, ByVal versionszusatz As String)

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        _Hauptformular = hauptformular
        _Versionszusatz = versionszusatz

    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Logo und Title wird wie das des Hauptformulars übernommen
        Me.Icon = _Hauptformular.Icon
        Me.pabIcon.Image = _Hauptformular.Icon.ToBitmap()
        Dim t As Type = _Hauptformular.GetType()

        ' Attribute werden aus der t.Assembly = Hauptformular.Assembly gelesen
        Dim attributes() As Object
        attributes = t.Assembly.GetCustomAttributes(GetType(System.Reflection.AssemblyTitleAttribute), False)
        ' Each attribute read assumes the assembly declares that attribute; an empty array makes
        ' attributes(0) throw.
        Me.labTitle.Text = (CType(attributes(0), System.Reflection.AssemblyTitleAttribute)).Title
        Me.Text = "About " & Me.labTitle.Text
        attributes = t.Assembly.GetCustomAttributes(GetType(System.Reflection.AssemblyDescriptionAttribute), False)
        Me.labDescription.Text = (CType(attributes(0), System.Reflection.AssemblyDescriptionAttribute)).Description
        ' Version comes from My.Application.Info, not from t.Assembly, and Revision is left out,
        ' e.g. 2.1.7 with suffix "-beta" gives "Version 2.1.7-beta".
        Me.labVersion.Text = "Version " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Build.ToString & _Versionszusatz
        attributes = t.Assembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCopyrightAttribute), False)
        Me.labCopyright.Text = (CType(attributes(0), System.Reflection.AssemblyCopyrightAttribute)).Copyright

    End Sub

    ''' <summary>
    ''' Line runs on the panel's last pixel row, from the description's left edge to 20 pixels short
    ''' of the form width.
    ''' </summary>
    Private Sub panTop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panTop.Paint

        'dünner waagerechter Strich am unteren Rand des oberen Panels ab der Left-Koord des Description-Labels
        e.Graphics.DrawLine(Pens.Black, Me.labDescription.Location.X, Me.panTop.Height - 1, Me.Width - 20, Me.panTop.Height - 1)

    End Sub

    ''' <summary>
    ''' The label text itself is handed to the shell, so editing it changes what opens.
    ''' </summary>
    Private Sub labWebsite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labWebsite.LinkClicked

        'aufruf der Homepage
        System.Diagnostics.Process.Start(Me.labWebsite.Text)

    End Sub

End Class

End Namespace
