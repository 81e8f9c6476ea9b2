Namespace Common

    ''' <summary>
    ''' Ordered list of first-version entries; the data collections derive from it.
    ''' </summary>
    Public Class CDataCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)
    End Class

End Namespace
