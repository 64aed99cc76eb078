Namespace Driver
''' <summary>
''' Has no members and is Friend, so it adds nothing to the public surface of AlreVia.Driver.
''' </summary>
Friend Class NamespaceDoc

End Class
End Namespace
