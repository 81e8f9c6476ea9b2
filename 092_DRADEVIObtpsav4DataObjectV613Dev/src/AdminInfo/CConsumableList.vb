' A typed collection of CConsumable items built on CollectionBase, whose inner list holds the
' elements. The indexer and the add, find, insert and remove members forward to that list with
' casts. Copy builds a new list from each element's own Copy, and Equals requires the same count
' and pairwise-equal elements in the same order.
Option Strict On

Imports System
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Comsumable

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> _
	Public Class CConsumableList
		Inherits CollectionBase

		'■■■プロパティ■■■
		Default Public Property Item(ByVal index As Integer) As CConsumable
			Get
				Return CType(List.Item(index), CConsumable)
			End Get
			Set(ByVal Value As CConsumable)
				List.Item(index) = Value
			End Set
		End Property

		'■■■メソッド■■■
		'--------------------------------------------------------------------------
		'	機能：コレクションの追加
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Function Add(ByVal value As CConsumable) As Integer
			Return (List.Add(value))
		End Function

		'--------------------------------------------------------------------------
		'	機能：コレクションの索引の取得
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Function IndexOf(ByVal value As CConsumable) As Integer
			' Lookups through the inner list match by the Equals(Object) that CConsumable has, not
			' by the typed comparison this class's Equals uses.
			Return (List.IndexOf(value))
		End Function

		'--------------------------------------------------------------------------
		'	機能：コレクションの挿入
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
			List.Insert(index, value)
		End Sub

		'--------------------------------------------------------------------------
		'	機能：コレクションからの削除
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub Remove(ByVal value As CConsumable)
			List.Remove(value)
		End Sub

		'--------------------------------------------------------------------------
		'	機能：コレクションの検索
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Function Contains(ByVal value As CConsumable) As Boolean
			Return (List.Contains(value))
		End Function

		'--------------------------------------------------------------------------
		'	機能：	オブジェクトの複製
		'	備考：	なし
		'--------------------------------------------------------------------------
		Public Function Copy() As CConsumableList

			Dim tmpConsumableList As New CConsumableList

			' Each element is copied through its own Copy, so the new list does not share elements
			' with this one; an empty list yields an empty copy.
			For i As Integer = 0 To Count - 1
				tmpConsumableList.Add(Item(i).Copy)
			Next

			Return (tmpConsumableList)

		End Function

		'--------------------------------------------------------------------------
		'	機能：オブジェクトの比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If

			' Equal counts are checked first so the loop below can index both lists over the same
			' range.
			If objInfo.Count <> Count Then
				Return False
			End If

			For i As Integer = 0 To Count - 1
				' Order matters: [A, B] and [B, A] differ because each position is compared only
				' with the same position. Two empty lists compare equal.
				If objInfo.Item(i).Equals(Item(i)) = False Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class
End Namespace
