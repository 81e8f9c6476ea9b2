' Declares an empty class with no fields, so an instance carries no data.
Namespace parameter
    Public Class CIeee1394
    End Class
End Namespace
