Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>
    ''' A list of items of one type, as the program's collections are.
    ''' </summary>
    Public MustInherit Class CTypedCollection(Of T)
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As T
            Get
                Return CType(List(index), T)
            End Get
            Set(ByVal value As T)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As T) As Integer
            Return List.Add(value)
        End Function

    End Class

End Namespace
