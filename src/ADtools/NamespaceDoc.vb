' Holds the namespace's documentation through an empty class.
Namespace ADtools

    Friend Class NamespaceDoc

    End Class
End Namespace
