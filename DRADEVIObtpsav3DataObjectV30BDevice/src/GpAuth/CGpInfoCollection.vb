Namespace GpAuth
    ''' <summary>
    ''' The group list that bulk maintenance's user editor (004) declares a field of and never fills.
    ''' </summary>
    Public Class CGpInfoCollection
        Inherits CollectionBase
    End Class
End Namespace
