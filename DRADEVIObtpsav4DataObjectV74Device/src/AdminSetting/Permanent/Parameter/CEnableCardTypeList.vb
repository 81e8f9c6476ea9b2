' Holds an ordered list of CEnableCardType entries on top of CollectionBase, with an indexer and
' Add, Insert, Remove, IndexOf and Contains wrappers typed to that element. Copy builds a new list
' by calling each element's own Copy in index order. Equals compares two lists position by
' position, so the same entries in a different order count as unequal.
Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CEnableCardTypeList
        Inherits System.Collections.CollectionBase
        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CEnableCardType
            Get
                ' DirectCast fails if the slot holds an object of another type, because the inner
                ' List is untyped underneath the wrapper.
                Return DirectCast(List(index), CEnableCardType)
            End Get
            Set(ByVal value As CEnableCardType)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CEnableCardType) As Integer
            ' Returns the zero-based index where the value was placed, which is the count before
            ' the add; for example, adding to a list of 2 entries returns 2.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CEnableCardType) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CEnableCardType)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CEnableCardType)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CEnableCardType) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CEnableCardTypeList
            Dim copyValue As New CEnableCardTypeList
            ' On an empty list, Count - 1 is -1, so the loop body never runs and an empty copy is
            ' returned.
            For i As Integer = 0 To Me.Count - 1
                copyValue.Add(Me(i).Copy)
            Next
            Return copyValue
        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a different count before looking at any element;
        ''' element i of the argument is then compared with element i of this list through the
        ''' element's Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEnableCardTypeList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

    End Class

End Namespace
