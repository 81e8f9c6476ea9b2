' Keeps an ordered, typed list of CVersion items on top of CollectionBase, and every member here
' forwards to its inherited List. Copy and Equals both walk the items by index, so both depend on
' item order.
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' The XmlType namespace sets how the XML serializer names this type.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminSetting.DetailInfo")> _
    Public Class CVersionCollection
        Inherits CollectionBase

#Region "property"

        Default Public Property Item(ByVal index As Integer) As CVersion
            Get
                Return CType(List(index), CVersion)
            End Get
            Set(ByVal value As CVersion)
                List(index) = value
            End Set
        End Property

#End Region

#Region "method"
        ''' <summary>
        ''' Add data to collection
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CVersion) As Integer
            ' Returns the zero-based position the new item took, which equals the Count before the
            ' call.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CVersion) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CVersion)
            ' CollectionBase raises ArgumentException when the item is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CVersion) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new collection by calling each item's own Copy in order, so an empty source
        ''' yields an empty collection.
        ''' </summary>
        Public Function Copy() As CVersionCollection
            Dim obj As CVersionCollection = New CVersionCollection
            For i As Integer = 0 To Me.Count - 1
                obj.Add(Me(i).Copy)
            Next
            Return obj
        End Function


        ''' <summary>
        ''' The collections are equal only with the same count and pairwise-equal items in the same
        ''' order, so {A, B} against {B, A} fails unless A equals B.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region
    End Class
End Namespace
