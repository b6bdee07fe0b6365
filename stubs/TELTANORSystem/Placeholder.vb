Namespace TELTANORSystem
    Public Class Placeholder
    End Class
End Namespace
