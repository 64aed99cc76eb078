Imports AlreVia.Controls
Namespace ADtest
''' <summary>
''' menuitem to add to add analog input context menu
''' with change of the bit resolution implemented
'''  menu items must be added in loop foe each single possible resolution in bits
''' </summary>
''' <remarks></remarks>
Public Class AdcToolStripMenuItem
    Inherits System.Windows.Forms.ToolStripMenuItem

    'bit-resolution of analog input
    Private _resolutionInBit As Integer


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The container takes the item and disposes it along with itself.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' MyClass.New runs this class's parameterless constructor, so InitializeComponent runs
        ' too.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (Not container Is Nothing) Then
            container.Add(Me)
        End If

    End Sub

    ''' <summary>
    ''' Resolution stays 0 here, and only this class can set it, so items built this way show "0
    ''' Bit".
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base dispose runs even if disposing components throws.
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows.Forms Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows.Forms Form Designer
    'It can be modified using the Windows.Forms Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region

    ''' <summary>
    ''' bit-resolution off analog input
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property ResolutionInBit() As Integer
        Get
            Return _resolutionInBit
        End Get
        Private Set(ByVal Value As Integer)
            'checks if valid bit resoltion
            If AnalogIoChannel.CheckResolutionInBit(Value) Then
                'set variable
                _resolutionInBit = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' parameterized constructor
    ''' recommended not to use this
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal resolutionInBit As Integer)
        MyBase.New()
        ' Goes through the property, so a value rejected by CheckResolutionInBit is dropped
        ' silently and the item keeps 0, showing "0 Bit".
        Me.ResolutionInBit = resolutionInBit
    End Sub

    ''' <summary>
    ''' set text to correct resolution if menu item gets visible
    ''' (based on ContextMenuStrip)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AdcToolStripMenuItem_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        'set text
        Me.Text = Me.ResolutionInBit.ToString(System.Globalization.CultureInfo.CurrentCulture) & " Bit"

    End Sub

End Class
End Namespace
