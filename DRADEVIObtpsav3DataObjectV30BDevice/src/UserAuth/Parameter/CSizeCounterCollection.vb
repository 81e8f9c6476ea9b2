' Typed list of CSizeCounter on CollectionBase, whose members cast to and from the inner untyped
' list. Copy clones element by element, and Equals compares positions in order.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection
        Inherits Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CSizeCounter
            Get
                Return CType(MyBase.List(index), CSizeCounter)
            End Get
            Set(ByVal value As CSizeCounter)
                MyBase.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CSizeCounter) As Integer
            Return MyBase.List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove use the inner list's object comparison, which CSizeCounter
        ''' does not override, so they match only the same instance.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            Return MyBase.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounter)
            MyBase.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CSizeCounter)
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CSizeCounterCollection

            Dim retObj As New CSizeCounterCollection
            Dim i As Integer

            ' For an empty collection Count - 1 is -1, so the loop does not run and an empty copy
            ' is returned.
            For i = 0 To Count - 1
                retObj.Add(Item(i).Copy)

            Next

            Return retObj

        End Function

        Public Overloads Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean


            If objInfo Is Nothing Then Return False
            ' Differing counts end the check before any element is read. After that, [A, B]
            ' against [B, A] fails at position 0, and a Nothing element in objInfo makes the call
            ' throw.
            If objInfo.Count <> Count Then Return False

            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next i

            Return True


        End Function
    End Class
End Namespace
