' A typed list of CConsumable items built on CollectionBase, whose members cast to and from the
' underlying untyped List. Copy and Equals go element by element in index order and rely on
' CConsumable's own Copy and Equals.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.Comsumable.CConsumable

Namespace AdminInfo
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV401.Device.AdminInfo")> _
	Public Class CConsumableList
		Inherits CollectionBase

		''' <summary>
		''' The cast expects every stored item to be a CConsumable, which the typed Add and Insert
		''' keep true. An index out of range raises ArgumentOutOfRangeException from the underlying
		''' list.
		''' </summary>
		Public Default Property Item(ByVal index As Integer) As DataObjectV401.Device.AdminInfo.Comsumable.CConsumable
			Get
				Return CType(List(index), DataObjectV401.Device.AdminInfo.Comsumable.CConsumable)
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.Comsumable.CConsumable)
				List(index) = value
			End Set
		End Property

		Public Function Add(ByVal value As DataObjectV401.Device.AdminInfo.Comsumable.CConsumable) As Integer
			Return (List.Add(value))
		End Function

		Public Function IndexOf(ByVal value As DataObjectV401.Device.AdminInfo.Comsumable.CConsumable) As Integer
			Return (List.IndexOf(value))
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As DataObjectV401.Device.AdminInfo.Comsumable.CConsumable)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As DataObjectV401.Device.AdminInfo.Comsumable.CConsumable)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As DataObjectV401.Device.AdminInfo.Comsumable.CConsumable) As Boolean
			Return (List.Contains(value))
		End Function

		'-----------------------------------------------------------------------------
		'　機能：オブジェクトをコピーする
		'　引数：なし
		'　戻値：CConsumableList
		'-----------------------------------------------------------------------------
		Public Function Copy() As CConsumableList
			Dim retObj As New CConsumableList
			Dim i As Integer

			For i = 0 To Me.Count - 1
				' Each element is copied through its own Copy, so the new list shares no items
				' with this one and keeps the same order.
				retObj.Add(Me.Item(i).Copy)
			Next

			Return retObj
		End Function

		'-----------------------------------------------------------------------------
		'　機能：オブジェクトを比較する
		'　引数：第１引数：[in]比較するCConsumableListオブジェクト
		'　戻値：True：同一　False：相違
		'-----------------------------------------------------------------------------
		Public Function Equals(ByVal objInfo As CConsumableList) As Boolean
			Dim i As Integer

			' This Equals returns False for Nothing instead of failing. Lists of different length
			' differ at once, and two empty lists are equal.
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i = 0 To Me.Count - 1
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then
					Return False
				End If
			Next

			Return True
		End Function

	End Class
End Namespace
