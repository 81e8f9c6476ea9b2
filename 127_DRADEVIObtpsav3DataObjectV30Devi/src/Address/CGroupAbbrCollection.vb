' Keeps an ordered, typed list of group short-dial entries on top of CollectionBase, and its add,
' insert, remove and lookup members pass straight to the base list. Copy, Equals and the status
' queries walk the list by index. They defer to each entry's own Copy, Equals, IsError and
' IsEdited, so the collection's answers follow from the entries' data and edit flags.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace Address
    ''' <summary>
    ''' グループ短縮コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

#Region "フィールドの定義"
        ''' <summary>登録最大数</summary>
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "プロパティの定義"
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' The cast throws if a slot holds an object of another type, and an index outside
                ' 0 to Count-1 throws from the base list.
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッドの定義"
        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            ' COUNT_MAX is not checked here or anywhere else in this class, so the list can grow
            ' past it.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' インデックスの取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            ' The base list matches with Object.Equals, which CGroupAbbr does not override,
            ' because its Equals takes a CGroupAbbr. IndexOf, Remove and Contains therefore find
            ' only the same instance, not an equal copy.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' このオブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbrCollection
            ' Each entry is copied with CGroupAbbr.Copy, so the result holds new entry objects in
            ' the same order.
            Dim cComponents As New CGroupAbbrCollection
            For i As Integer = 0 To Me.Count - 1
                cComponents.Add(Me.Item(i).Copy)
            Next
            Copy = cComponents
        End Function

        ''' <summary>
        ''' オブジェクトの内容が一致するかを返す
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True-一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' The comparison is positional: the same entries in a different order count as
            ' unequal, and a Nothing argument gives False.
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Me.Count) Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 有効なデータ数を返す
        ''' </summary>
        ''' <returns>有効データ数</returns>
        ''' <remarks></remarks>
        Function GetEntryCount() As Integer
            ' Counts only entries whose flag is exactly Registered. Modified and Appended entries,
            ' which CGroupAbbr.IsEntry treats as live, are left out. An empty collection returns
            ' 0.
            Dim lngCount As Integer = 0
            For i As Integer = 0 To Count - 1
                If Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    lngCount += 1
                End If
            Next
            Return lngCount
        End Function

        ''' <summary>
        ''' チェックでエラーを返されたかを返す
        ''' </summary>
        ''' <returns>True-エラー状態</returns>
        ''' <remarks></remarks>
        Function IsError() As Boolean
            ' Returns True at the first entry in an error state; an empty collection returns
            ' False.
            For i As Integer = 0 To Count - 1
                If Item(i).IsError() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' データの編集を行ったかを返す
        ''' </summary>
        ''' <returns>True-編集された/False-変更なし</returns>
        ''' <remarks></remarks>
        Function IsEdited() As Boolean
            ' Returns True as soon as any entry is modified, appended or deleted; an empty
            ' collection returns False.
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function

#End Region

    End Class

End Namespace
