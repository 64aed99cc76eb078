Namespace My

    Partial Friend Class ApplicationHost
        Inherits Global.Microsoft.VisualBasic.ApplicationServices.ApplicationBase
    End Class

End Namespace
