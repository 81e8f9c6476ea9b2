' Typed list of CConsumable items built on CollectionBase, whose inner List does the storage,
' index checks and null checks. Copy builds a new list from each item's Copy, in order. Equals
' compares two lists position by position.
Namespace AdminInfo
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> _
	Public Class CConsumableList
		Inherits System.Collections.CollectionBase

#Region "Public Property"
		''' <summary>
		''' インデクサの定義
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable
			Get
				' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
				' inner list.
				Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable)
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable)
				List(index) = Value
			End Set
		End Property
#End Region

#Region "Public Method"
		''' <summary>追加する</summary>
		''' <param name="value">追加するオブジェクト</param>
		''' <returns>追加位置のインデックス</returns>
		Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable) As Integer
			' Returns the zero-based position of the appended item. CollectionBase rejects Nothing
			' with ArgumentNullException, and so does Insert.
			Return (List.Add(value))
		End Function
		''' <summary>
		''' 指定オブジェクトのインデックスを取得する
		''' </summary>
		''' <param name="value">インデックスを取得するオブジェクト</param>
		''' <returns>インデックス</returns>
		Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable) As Integer
			Return (List.IndexOf(value))
		End Function
		''' <summary>
		''' 挿入する
		''' </summary>
		''' <param name="index">挿入位置</param>
		''' <param name="value">挿入するオブジェクト</param>
		Public Sub Insert(ByVal index As Integer, _
		                  ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable)
			List.Insert(index, value)
		End Sub
		''' <summary>
		''' 削除する
		''' </summary>
		''' <param name="value">削除するオブジェクト</param>
		Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable)
			List.Remove(value)
		End Sub
		''' <summary>
		''' 存在しているかを返す
		''' </summary>
		''' <param name="value">存在確認をするオブジェクト</param>
		''' <returns>true:存在する/false:存在しない</returns>
		Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Comsumable.CConsumable) As Boolean
			Return List.Contains(value)
		End Function
		''' <summary>
		''' このオブジェクトのコピーを作成します
		''' </summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CConsumableList
			Dim objList As New CConsumableList
			For i As Integer = 0 To (Count - 1)
				' Items are appended in the source order, so indexes match between the source and
				' the copy.
				objList.Add(Item(i).Copy())
			Next
			Return objList
		End Function
		''' <summary>
		''' 同値比較
		''' </summary>
		''' <param name="objInfo">比較オブジェクト</param>
		''' <returns>Bool</returns>
		Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
			' A Nothing argument compares as unequal instead of throwing.
			If (objInfo Is Nothing) Then Return (False)
			If (objInfo.Count <> Count) Then Return (False)
			' Order matters: the same items at different positions compare unequal. For two lists
			' of 3 items, a mismatch at index 1 returns False without looking at index 2.
			For i As Integer = 0 To (Count - 1)
				If (objInfo.Item(i).Equals(Item(i)) = False) Then Return (False)
			Next
			Return (True)
		End Function
#End Region
	End Class
End Namespace
