' Wraps a failed driver call as an exception whose message is built from the driver's error text
' plus the numeric code. GetErrorText sets the language and then fetches the text through a
' space-filled buffer that grows until the text fits. The numeric code is kept in _errorNumber and
' carried through serialization under the key "ErrorNumber". Some constructors copy extra
' Hashtable entries into Data. Constructors that take only a message leave ErrorNumber at 0.
Imports System.Runtime.Serialization
Imports System.Security.Permissions

Namespace Driver
    ''' <summary>
    ''' Diese Exception wird geworfen, wenn ein Treiber-Funktionsaufruf fehlschlägt.
    ''' </summary>
    <Serializable()> _
Public Class AlreViaSystemException
        Inherits Exception

#Region "Properties"
        Private _errorNumber As Integer
        Public NotOverridable Overrides ReadOnly Property Data() As IDictionary
            Get
                Return MyBase.Data
            End Get
        End Property

        Public ReadOnly Property ErrorNumber() As Integer
            Get
                Return _errorNumber
            End Get
        End Property
#End Region

#Region "Public methods"
        ''' <summary>
        ''' Liefert den Text zu der Fehlernummer, die als Paramater übergeben wurde. Mit der Eigenschaft AlreViaSystem.Language kann die Sprache des zurückgegebenen Textes bestimmt werden.
        ''' </summary>
        Public Shared Function GetErrorText(ByVal errorNumber As Integer) As String
            ' 250 characters is the first attempt. The buffer is filled with spaces so it has the
            ' length passed to the native call.
            Dim errBufLen As Integer = 250
            Dim errBuf As String = String.Empty

            Do
                errBuf = New String(" "c, errBufLen)
                ' Set on every attempt so the text follows AlreViaSystem.Language at call time.
                Driver.NativeMethods.SetLanguage(CInt(Driver.AlreViaSystem.Language))

                Dim len As Integer = NativeMethods.GetErrorText(errorNumber, errBuf, errBuf.Length)
                ' A negative length means the driver has no text for this number.
                If len < 0 Then
                    Return "Unknown Error Code"
                End If

                ' The text counts as complete only when it plus one more character fits. For
                ' example, a returned length of 249 in a 250-character buffer fails this test, so
                ' the call is retried with 500 and then 1000.
                If len + 1 < errBuf.Length Then
                    Return errBuf.Substring(0, len)
                Else
                    errBufLen *= 2
                End If

            Loop
        End Function
#End Region

#Region "Construction"
        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        Public Sub New(ByVal errorNumber As Integer)
            ' For example, error 12 gives "<text> (Error number 12)".
            MyBase.New(GetErrorText(errorNumber) & " (Error number " & errorNumber.ToString & ")")
            _errorNumber = errorNumber
        End Sub

        Public Sub New(ByVal errorNumber As Integer, ByVal dataEntries As Hashtable)
            Me.New(errorNumber)
            ' Entries are copied one by one, and Data.Add throws if a key is already present.
            For Each key As Object In dataEntries.Keys
                Data.Add(key, dataEntries(key))
            Next
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal dataEntries As Hashtable)
            MyBase.New(message)
            For Each key As Object In dataEntries.Keys
                Data.Add(key, dataEntries(key))
            Next
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            ' Reads the value that GetObjectData stores under the same key.
            _errorNumber = info.GetInt32("ErrorNumber")
        End Sub

        <SecurityPermission(SecurityAction.LinkDemand, Flags:=SecurityPermissionFlag.SerializationFormatter)> _
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)

            If info Is Nothing Then
                Throw New ArgumentNullException("info")
            End If
            info.AddValue("ErrorNumber", _errorNumber)
        End Sub
#End Region
    End Class
End Namespace
