' Defines a serializable exception for a problem detected in the AlreVia installation, with the
' usual set of Exception constructors.
Imports System.Runtime.Serialization

Namespace Driver

    <Serializable()> _
    Public Class AlreViaInstallationException
        Inherits Exception

        Public Sub New()
            ' Chains to the message overload, so callers that give no details still get a readable
            ' default message.
            MyClass.New("A problem has been detected in your AlreVia installation.")
        End Sub

        Public Sub New(ByVal msg As String)
            MyBase.New(msg)
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class

End Namespace
