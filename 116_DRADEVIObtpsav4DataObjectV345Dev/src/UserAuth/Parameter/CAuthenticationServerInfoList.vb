'*********************************************************************************************
'　クラス名　　：CAuthenticationServerInfoList
'
'　機能概要　　：コレクションクラス(void)
'               ：IndexはFw側1から設定
'*********************************************************************************************

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' Typed wrapper over CollectionBase for server slots. Every member delegates to the inner
	''' List, which also enforces the index bounds.
	''' </summary>
	<XmlType("AuthenticationServerInfoList")> _
	Public Class CAuthenticationServerInfoList
		Inherits CollectionBase

		''' <summary>
		''' Casts the stored element back to CAuthenticationServerInfo; an index outside 0 to
		''' Count-1 throws ArgumentOutOfRangeException from the inner list.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
			Get
				Return CType(MyBase.List(index), CAuthenticationServerInfo)
			End Get
			Set(ByVal Value As CAuthenticationServerInfo)
				MyBase.List(index) = Value
			End Set
		End Property

		''' <summary>リストへの要素追加</summary>
		Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
			Add = MyBase.List.Add(value)
		End Function

		''' <summary>要素検索</summary>
		Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
			' IndexOf, Contains and Remove go through Object.Equals, which the element type does
			' not override, so they match by reference rather than by content.
			IndexOf = MyBase.List.IndexOf(value)
		End Function

		''' <summary>要素挿入(指定位置)</summary>
		Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
			MyBase.List.Insert(index, value)
		End Sub

		''' <summary>要素削除</summary>
		Public Overloads Sub Remove(ByVal value As CAuthenticationServerInfo)
			MyBase.List.Remove(value)
		End Sub

		''' <summary>要素チェック</summary>
		Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
			Return MyBase.List.Contains(value)
		End Function

		''' <summary>コピー</summary>
		Public Function Copy() As CAuthenticationServerInfoList
			' Each element goes through its own Copy, so the result holds new slot objects in the
			' same order.
			Dim cpy As New CAuthenticationServerInfoList
			For i As Integer = 0 To Me.Count - 1
				cpy.Add(Me(i).Copy())
			Next
			Return cpy
		End Function

		''' <summary>比較</summary>
		Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
			' The check is order-sensitive and pairwise, using the element Equals, so EditFlag
			' differences are ignored.
			If objInfo Is Nothing Then Return False

			If objInfo.Count <> Me.Count Then Return False

			For i As Integer = 0 To Me.Count - 1
				If objInfo(i).Equals(Me(i)) = False Then Return False
			Next
			Return True

		End Function

		''' <summary>エラーフラグチェック</summary>
		''' <retrun>
		''' True  :エラーフラグあり
		''' False :エラーフラグなし
		''' </retrun>
		Public Function IsError() As Boolean
			' Returns True at the first element in an error state; an empty list gives False.
			For i As Integer = 0 To Me.Count - 1
				If Me(i).IsError Then Return True
			Next
			Return False
		End Function

		''' <summary>編集フラグチェック</summary>
		''' <retrun>
		''' True  :編集フラグあり
		''' False :編集フラグなし
		''' </retrun>
		Public Function IsEdited() As Boolean
			' Returns True at the first edited element, including one marked Deleted; an empty
			' list gives False.
			For i As Integer = 0 To Me.Count - 1
				If Me(i).IsEdited Then Return True
			Next
			Return False
		End Function
	End Class
End Namespace
