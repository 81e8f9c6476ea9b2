Namespace My
    Partial Friend Class MyApplication
    End Class

    Partial Friend NotInheritable Class MySettings
    End Class
End Namespace
