' Typed list of CBoxInfo entries built on CollectionBase, with an element-wise deep Copy and an
' order-sensitive content Equals.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>回覧Boxリストクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        ''' <summary>インデクス</summary>
        ''' <param name="index">インデックス値</param>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(Me.List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>追加</summary>
        ''' <param name="value">値</param>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>インデックス取得</summary>
        ''' <param name="value">値</param>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which CBoxInfo's typed Equals
            ' overload does not override, so they find the same instance only, not an equal copy.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>削除</summary>
        ''' <param name="value">値</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>存在するか</summary>
        ''' <param name="value">値</param>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CBulletinBoardBoxList
            Dim obj As New CBulletinBoardBoxList()

            For cnt As Integer = 0 To Me.Count - 1
                ' Each entry is copied with CBoxInfo.Copy, so the new list shares no box objects
                ' and every copy starts as NotRegistered.
                obj.Add(Me.Item(cnt).Copy())
            Next

            Return obj
        End Function

        ''' <summary>オブジェクトの内容を比べる
        ''' </summary>
        ''' <param name="objInfo">比べるオブジェクト</param>
        ''' <returns>True:オブジェクトの内容が同じ時</returns>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean

            ' Differing counts give False before any element is compared.
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Me.Count) Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                ' Elements are compared pairwise by position, so the same boxes in another order
                ' are not equal; a Nothing element in either list raises NullReferenceException.
                If Not (objInfo.Item(cnt).Equals(Me.Item(cnt))) Then Return False
            Next

            Return True

        End Function
    End Class
End Namespace
