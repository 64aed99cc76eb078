''' <summary>
''' An empty, non-inheritable class visible only inside its assembly; it declares no members.
''' </summary>
Friend NotInheritable Class ResFinder
End Class
