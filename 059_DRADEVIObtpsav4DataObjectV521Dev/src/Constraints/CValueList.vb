Imports System.Xml.Serialization

Namespace Constraints

	''' <summary>
	''' 一対のデータを持っているリストクラス
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.Constraints")> _
	Public Class CValueList
		Inherits CollectionBase

		''' <summary>
		''' 一対のデータ取得用
		''' </summary>
		''' <param name="index">インデックス</param>
		Default Public Property Item(ByVal index As Integer) As CValueInf
			Get
				' DirectCast throws if the element stored there is not a CValueInf. An index
				' outside 0 to Count - 1 also throws.
				Return DirectCast(MyBase.List(index), CValueInf)
			End Get
			Set(ByVal value As CValueInf)
				MyBase.List(index) = value
			End Set
		End Property

		''' <summary>
		''' リストに追加
		''' </summary>
		''' <param name="value">追加する値情報</param>
		''' <returns>追加位置</returns>
		Public Function Add(ByVal value As CValueInf) As Integer
			Return MyBase.List.Add(value)
		End Function

		''' <summary>
		''' 値情報を検索
		''' </summary>
		''' <param name="value">検索する値情報</param>
		''' <returns>発見した位置</returns>
		Public Function IndexOf(ByVal value As CValueInf) As Integer
			' The list uses Object.Equals, which is not overridden here. IndexOf, Contains and
			' Remove therefore match the same instance, not equal content.
			Return MyBase.List.IndexOf(value)
		End Function

		''' <summary>
		''' リストへの挿入
		''' </summary>
		''' <param name="index">挿入位置</param>
		''' <param name="value">挿入する情報</param>
		Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
			MyBase.List.Insert(index, value)
		End Sub

		''' <summary>
		''' リストから削除
		''' </summary>
		''' <param name="value">削除する情報</param>
		Public Sub Remove(ByVal value As CValueInf)
			MyBase.List.Remove(value)
		End Sub

		''' <summary>
		''' 指定した値が含まれるかどうかを返す
		''' </summary>
		''' <param name="value">検索する値情報</param>
		''' <returns>見つかればTrue/見つからない場合はFalse</returns>
		Public Function Contains(ByVal value As CValueInf) As Boolean
			Return MyBase.List.Contains(value)
		End Function

		''' <summary>
		''' 値のコピー
		''' </summary>
		Public Function Copy() As CValueList
			Dim Result As New CValueList
			For i As Integer = 0 To (Me.Count - 1)
				' Each element is copied with its own Copy. A Nothing element throws here.
				Result.Add(Me.Item(i).Copy)
			Next
			Return Result
		End Function

		''' <summary>
		''' 2つのリストの内容を比較します
		''' </summary>
		''' <param name="objInfo">比較対象のリスト</param>
		''' <returns>True：同じ内容, False：異なる内容</returns>
		Public Function Equals(ByVal objInfo As CValueList) As Boolean
			' For Nothing, this returns False instead of throwing.
			If objInfo Is Nothing Then Return False
			' Lists of different length are unequal, so the loop is skipped.
			If objInfo.Count <> Me.Count Then Return False
			For i As Integer = 0 To (Me.Count - 1)
				' The comparison goes position by position. The same elements in a different order
				' make the lists unequal.
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
			Next
			Return True
		End Function
	End Class
End Namespace
