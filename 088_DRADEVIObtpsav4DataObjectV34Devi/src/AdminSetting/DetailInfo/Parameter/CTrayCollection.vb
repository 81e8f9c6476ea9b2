' A typed list of CTray objects that XmlSerializer names TrayList. Copy gives a new list of
' per-tray copies. Equals compares two lists tray by tray in index order. Both rest on CTray's
' Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
	''' <summary>
	'''   給紙トレイ情報のコレクションクラス(COMMONのTrayList)
	''' </summary>
	<System.Xml.Serialization.XmlType("TrayList")> _
	Public Class CTrayCollection
		Inherits System.Collections.CollectionBase
		''' <summary>インスタンス生成</summary>
		Public Sub New()
		End Sub
		''' <summary>インデクサ</summary>
		Default Public Property Item(ByVal index As Integer) As CTray
			Get
				' CType converts the stored object back to CTray; an index outside 0 to Count-1
				' throws ArgumentOutOfRangeException from the inner list.
				Return CType(List(index), CTray)
			End Get
			Set(ByVal Value As CTray)
				List(index) = Value
			End Set
		End Property

		''' <summary>要素の追加</summary>
		Public Function Add(ByVal value As CTray) As Integer
			Return List.Add(value)
		End Function

		''' <summary>インデックスの取得</summary>
		Public Function IndexOf(ByVal value As CTray) As Integer
			' Lookups use Object.Equals, which CTray does not override, so only the very same tray
			' instance is found.
			Return List.IndexOf(value)
		End Function

		''' <summary>要素の挿入</summary>
		Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
			List.Insert(index, value)
		End Sub

		''' <summary>要素の削除</summary>
		Public Sub Remove(ByVal value As CTray)
			List.Remove(value)
		End Sub

		''' <summary>包含する場合True</summary>
		Public Function Contains(ByVal value As CTray) As Boolean
			Return List.Contains(value)
		End Function
		''' <summary>コピーメソッド</summary>
		Public Function Copy() As CTrayCollection
			Dim objInfo As New CTrayCollection
			For ii As Integer = 0 To Me.Count - 1
				' Each tray is copied through CTray.Copy, so the new list shares no tray, paper
				' size or level object with this one.
				objInfo.Add(Me.Item(ii).Copy)
			Next
			Return objInfo
		End Function
		''' <summary>比較メソッド</summary>
		Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
			If (objInfo Is Nothing) Then Return False
			' A count mismatch returns False early; two empty lists compare True.
			If (objInfo.Count <> Me.Count) Then Return False
			For ii As Integer = 0 To Me.Count - 1
				' The check is order-sensitive: the same trays listed in a different order give
				' False.
				If Not (objInfo.Item(ii).Equals(Me.Item(ii))) Then
					Return False
				End If
			Next
			Return True
		End Function
	End Class
End Namespace
