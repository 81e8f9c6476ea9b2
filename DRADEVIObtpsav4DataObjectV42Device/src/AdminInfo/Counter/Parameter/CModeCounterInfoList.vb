' Keeps an ordered, typed list of CModeCounterInfo on top of CollectionBase, whose protected List
' does the storing while the typed members cast to and from Object. Copy and Equals walk the list
' by index and hand each element to that element's own Copy or Equals. Copies are therefore
' element by element, and equality is positional.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' CModeCounterInfoList
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CModeCounterInfoList Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Properties"
        Public Default Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                ' CType throws InvalidCastException if the stored object is not a
                ' CModeCounterInfo. An index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            ' Returns the position the item went to, which equals the Count before the call.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by reference through Object.Equals, because the
        ''' item's typed Equals is an overload, not an override. A separate instance with equal
        ''' fields is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CModeCounterInfoList
            Dim objInfoList As New CModeCounterInfoList
            ' Count here is CollectionBase's number of items, not the item's string Count. Each
            ' element goes through its own Copy, so the new list shares no items with this one.
            For i As Integer = 0 To Count - 1
                objInfoList.Add(Item(i).Copy)
            Next
            Return objInfoList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Two empty lists are equal. Order matters: [A, B] against [B, A] fails at index 0
            ' even though both lists hold the same items.
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
