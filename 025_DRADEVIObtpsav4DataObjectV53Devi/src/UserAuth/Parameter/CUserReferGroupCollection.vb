' Typed list of CUserReferLicenceGroup items built on CollectionBase and serialized under the XML
' type name ReferGroupList. The typed members pass straight to the inner IList, while Copy, Equals
' and SetDefault walk the items by position and call each item's own methods. Lookups and removal
' go through Object.Equals, which the item type does not override, so they match by reference and
' not by field values.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
<XmlType(TypeName:="ReferGroupList")> _
Public Class CUserReferGroupCollection
	Inherits CollectionBase

#Region "Const"
	Public Const MAX_COUNT As Integer = 20	'最大設定数
#End Region

#Region "Methods"

	''' <summary>
	''' インデクサー
	''' </summary>
	Default Public Property Item(ByVal index As Integer) As CUserReferLicenceGroup
		Get
			Return CType(List(index), CUserReferLicenceGroup)
		End Get
		Set(ByVal Value As CUserReferLicenceGroup)
			List(index) = Value
		End Set
	End Property

	''' <summary>
	''' 追加メソッド
	''' </summary>
	''' <param name="value">追加対象のインスタンス</param>
	''' <returns>追加したインデックス位置</returns>
	Public Function Add(ByVal value As CUserReferLicenceGroup) As Integer
		Return (List.Add(value))
	End Function

	''' <summary>
	''' インデックス位置取得メソッド
	''' </summary>
	''' <param name="value">対象インスタンス</param>
	''' <returns>インデックス位置</returns>
	Public Function IndexOf(ByVal value As CUserReferLicenceGroup) As Integer
		Return (List.IndexOf(value))
	End Function

	''' <summary>
	''' インサートメソッド
	''' </summary>
	''' <param name="index">対象インデックス位置</param>
	''' <param name="value">インスタンス</param>
	Public Sub Insert(ByVal index As Integer, ByVal value As CUserReferLicenceGroup)
		List.Insert(index, value)
	End Sub

	''' <summary>
	''' リムーブメソッド
	''' </summary>
	''' <param name="value">対象インスタンス</param>
	Public Sub Remove(ByVal value As CUserReferLicenceGroup)
		List.Remove(value)
	End Sub

	''' <summary>
	''' コンテインメソッド
	''' </summary>
	''' <param name="value">対象インスタンス</param>
	''' <returns>True/False</returns>
	Public Function Contains(ByVal value As CUserReferLicenceGroup) As Boolean
		Return (List.Contains(value))
	End Function

	''' <summary>
	''' コピーメソッド
	''' </summary>
	''' <returns>コピーインスタンス</returns>
	Public Function Copy() As CUserReferGroupCollection

		Dim record As New CUserReferGroupCollection

		For i As Integer = 0 To Count - 1
			' Each item is copied and order is kept, so the new collection shares no items with
			' this one.
			record.Add(Me(i).Copy())
		Next

		Return record

	End Function

	''' <summary>
	''' インスタンス同士の比較メソッド
	''' </summary>
	''' <param name="objInfo">比較対象インスタンス</param>
	''' <returns>True/False</returns>
	Public Overloads Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean

		If objInfo Is Nothing Then
			Return False
		End If

		If objInfo.Count <> Count Then
			Return False
		End If

		' Comparison is by position: the same groups in a different order are not equal.
		For i As Integer = 0 To Count - 1
			If objInfo(i).Equals(Me(i)) = False Then
				Return False
			End If
		Next

		Return True

	End Function

	''' <summary>
	''' 初期値設定メソッド
	''' </summary>
	Public Sub SetDefault()
		' Appends MAX_COUNT default groups without clearing first, so calling it on a non-empty
		' list leaves Count above 20.
		For i As Integer = 1 To MAX_COUNT
			Dim group As New CUserReferLicenceGroup
			group.SetDefault()
			Add(group)
		Next
	End Sub

	''' <summary>
	''' グループ番号による要素取得メソッド
	''' </summary>
	''' <param name="_Index">グループ番号</param>
	''' <returns>該当インスタンス(存在しない場合はNothing)</returns>
	Public Function GetItemByIndex(ByVal _Index As String) As CUserReferLicenceGroup
		' A linear scan returns the first item whose ReferGroupNo equals the text. On a freshly
		' defaulted list, where every group is "1", it returns the first item for "1" and Nothing
		' for "2".
		For i As Integer = 0 To Count - 1
			If Me(i).ReferGroupNo = _Index Then
				Return Me(i)
			End If
		Next
		Return Nothing
	End Function

#End Region
End Class
End Namespace
