' A strongly typed list of CConsumable items built on CollectionBase, with typed wrappers over its
' inner List plus an element-wise Copy and an order-sensitive Equals. Every add, insert, remove
' and indexed access goes through List, so the stored items are the references callers passed in.
Namespace AdminInfo

    ''' <summary>
    ''' 消耗品情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As Device.AdminInfo.Comsumable.CConsumable
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), Device.AdminInfo.Comsumable.CConsumable)
            End Get
            Set(ByVal Value As Device.AdminInfo.Comsumable.CConsumable)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As Device.AdminInfo.Comsumable.CConsumable) As Integer
            Add = List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As Device.AdminInfo.Comsumable.CConsumable) As Integer
            IndexOf = List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Device.AdminInfo.Comsumable.CConsumable)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value isn't in the list, so callers
        ''' should check Contains first.
        ''' </summary>
        Public Sub Remove(ByVal value As Device.AdminInfo.Comsumable.CConsumable)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Device.AdminInfo.Comsumable.CConsumable) As Boolean
            Contains = List.Contains(value)
        End Function


        ''' <summary>
        '''  クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CConsumableList
            ' Builds the new list from each element's Copy in index order, so positions match. A
            ' Nothing element makes Item(i).Copy throw NullReferenceException.
            Dim sList As New Device.AdminInfo.CConsumableList
            For i As Integer = 0 To Me.Count - 1
                sList.Add(Me.Item(i).Copy)
            Next
            Return sList

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CConsumableList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Equal counts are required first. Then elements are compared pairwise by position,
            ' calling Equals on the argument's element, so [a, b] against [b, a] returns False
            ' even though both hold the same members.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
