' Keeps an ordered, typed list of CCommunity entries on top of CollectionBase, with a copy that
' copies every entry, a position-by-position comparison and a lookup by access right. IndexOf,
' Contains and Remove work on object identity, not on the values Equals compares.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CCommunityList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' CollectionBase checks the index, so anything outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCommunity
            Get
                Return CType(MyBase.List(index), CCommunity)
            End Get
            Set(ByVal Value As CCommunity)
                MyBase.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CCommunity) As Integer
            Add = MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' CCommunity does not override Object.Equals, so IndexOf, Contains and Remove match only
        ''' the same instance: a value-equal entry made by Copy gives -1, False, or no removal.
        ''' </summary>
        Public Function IndexOf(ByVal value As CCommunity) _
            As Integer
            IndexOf = MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As _
                                        CCommunity)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCommunity)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCommunity) _
            As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CCommunityList
            Dim odList As New CCommunityList
            For i As Integer = 0 To Me.Count - 1
                odList.Add(Me(i).Copy)
            Next
            Return odList
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommunityList) As Boolean
            ' The comparison is by position: lists holding A,B and B,A have equal counts but
            ' return False at index 0. Two empty lists are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function


        ''' <summary>
        ''' AccessRightに一致するアイテムを取得する
        ''' </summary>
        ''' <param name="_AccessRight">対象のAccessRight</param>
        ''' <returns>一致するCCommunity</returns>
        Public Function GetItemByAccessRight(ByVal _AccessRight As String) As CCommunity
            ' Returns the first entry in list order whose AccessRight matches, so with two
            ' ReadWrite entries only the lower-indexed one is found. An empty list or no match
            ' gives Nothing, which callers must check.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessRight = _AccessRight Then Return Me.Item(i)
            Next
            Return Nothing
        End Function


    End Class
End Namespace
