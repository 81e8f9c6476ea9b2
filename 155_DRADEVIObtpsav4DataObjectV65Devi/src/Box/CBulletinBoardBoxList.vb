' Ordered list of CBoxInfo entries built on CollectionBase, with typed access. Copy clones every
' entry through CBoxInfo.Copy, and Equals compares two lists position by position.
Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CBulletinBoardBoxList
        Inherits CollectionBase

#Region " Constructor "
        'これが無いとシリアライズできない
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "IList Add,Remove,IndexOf,Insert,[]"
        ''' <summary>
        ''' Get casts the stored object back to CBoxInfo. An index outside 0 to Count - 1 throws
        ''' from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List.Item(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains match by reference. CBoxInfo only overloads Equals for its
        ''' own type and does not override Equals(Object), so an equal-valued copy is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region " CopyFrom "
        Public Function Copy() As CBulletinBoardBoxList
            Dim objInfo As New CBulletinBoardBoxList
            For index As Integer = 0 To Count - 1
                objInfo.Add(Item(index).Copy)
            Next
            Return objInfo
        End Function
#End Region

#Region " EqualsList "
        ''' <summary>
        ''' Order matters: [A, B] and [B, A] compare unequal. Each pair goes through
        ''' CBoxInfo.Equals, so EditFlag is ignored. A Nothing entry on either side throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For iCnt As Integer = 0 To Count - 1
                If Not objInfo.Item(iCnt).Equals(Item(iCnt)) Then
                    Return False
                End If
            Next iCnt

            Return True
        End Function
#End Region

    End Class
End Namespace
