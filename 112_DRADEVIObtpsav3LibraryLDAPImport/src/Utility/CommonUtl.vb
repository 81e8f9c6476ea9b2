' Declares the CommonUtl class, which has no members at all.
Namespace Utility
    Friend Class CommonUtl
    End Class
End Namespace
