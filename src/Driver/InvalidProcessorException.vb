' Marks a wrong processor type as a driver exception, with a default message and the standard
' exception constructors passed on to AlreViaSystemException.
Namespace Driver
    <Serializable()> _
Public Class InvalidProcessorException
        Inherits AlreViaSystemException
        Public Sub New()
            ' MyClass calls this class's own message constructor, so ErrorNumber stays 0.
            MyClass.New("You specified an invalid processor type.")
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            ' The base constructor restores ErrorNumber from the serialized data.
            MyBase.New(info, context)
        End Sub
    End Class
End Namespace
