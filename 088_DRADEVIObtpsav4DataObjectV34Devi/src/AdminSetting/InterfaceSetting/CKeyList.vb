' Typed list of CKey entries built on CollectionBase. Copy clones each entry through CKey.Copy,
' and Equals matches two lists position by position with CKey.Equals, so the same keys in a
' different order compare unequal.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CKeyList
		Inherits System.Collections.CollectionBase

		Public Sub New()
		End Sub
		''' <summary>インデクサ</summary>
		Default Public Property Item(ByVal index As Integer) As CKey
			Get
				Return CType(List(index), CKey)
			End Get
			Set(ByVal Value As CKey)
				List(index) = Value
			End Set
		End Property
		''' <summary>要素の追加</summary>
		Public Function Add(ByVal value As CKey) As Integer
			Return List.Add(value)
		End Function

		''' <summary>インデックスの取得</summary>
		Public Function IndexOf(ByVal value As CKey) As Integer
			' IndexOf, Contains and Remove go through the underlying list, which matches by
			' Object.Equals. CKey does not override that method, so these find only the same
			' instance, not a field-equal copy.
			Return List.IndexOf(value)
		End Function

		''' <summary>要素の挿入</summary>
		Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
			List.Insert(index, value)
		End Sub

		''' <summary>要素の削除</summary>
		Public Sub Remove(ByVal value As CKey)
			List.Remove(value)
		End Sub

		''' <summary>包含する場合True</summary>
		Public Function Contains(ByVal value As CKey) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CKeyList
			Dim objInfo As New CKeyList
			For ii As Integer = 0 To Me.Count - 1
				objInfo.Add(Me.Item(ii).Copy)
			Next
			Return objInfo
		End Function
		''' <summary>比較メソッド</summary>
		Public Function Equals(ByVal objInfo As CKeyList) As Boolean
			' A Nothing list compares unequal instead of throwing, and a count mismatch returns
			' False before any element is read.
			If (objInfo Is Nothing) Then Return False
			If (objInfo.Count <> Me.Count) Then Return False
			For ii As Integer = 0 To Me.Count - 1
				If Not (objInfo.Item(ii).Equals(Me.Item(ii))) Then
					Return False
				End If
			Next
			Return True
		End Function
	End Class
End Namespace
