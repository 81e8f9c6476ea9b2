' A typed list of CBoxInfo built on CollectionBase. The wrappers cast to and from CBoxInfo over
' the untyped inner list, Copy builds a new list from each element's Copy, and Equals compares two
' lists position by position.
Namespace Box
    <System.Xml.Serialization.XmlType(Namespace := "DataObjectV71.Device.Box")> Public Class CRelayBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to Count-1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(MyBase.List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                MyBase.List.Item(index) = CType(Value, CBoxInfo)
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return MyBase.List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            MyBase.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Element order is kept, and an empty list gives a new empty list.
        ''' </summary>
        Public Function Copy() As CRelayBoxList
            Dim obj As CRelayBoxList
            Dim lp As Integer

            obj = New CRelayBoxList()
            For lp = 0 To Me.Count - 1 Step 1
                obj.Add(Me.Item(lp).Copy())
            Next

            Return obj
        End Function

        ''' <summary>
        ''' Order matters: lists holding A,B and B,A are not equal. A Count mismatch returns False
        ''' before any element is compared, and two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            Dim lp As Integer

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False
            For lp = 0 To Me.Count - 1 Step 1
                If objInfo.Item(lp).Equals(Me.Item(lp)) = False Then Return False
            Next

            Return True
        End Function
    End Class
End Namespace
