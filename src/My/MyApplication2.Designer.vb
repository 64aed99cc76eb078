Namespace My

    Partial Friend Class MyApplication2
        Inherits Global.Microsoft.VisualBasic.ApplicationServices.ApplicationBase

    End Class
End Namespace
