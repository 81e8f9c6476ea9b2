' Keeps an ordered, typed list of SNMP user entries on top of CollectionBase, so the XML
' serializer and callers see Parameter.CSnmpUser items rather than raw objects. The typed members
' pass straight through to the inner List. Copy and Equals walk the items by position, and the two
' lookups scan for an entry by its AccessType string. IsSetPassword builds on GetItemByAccessType
' and needs both a "ReadWrite" and a "ReadOnly" entry to be present.
Imports System
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Collections

Namespace AdminSetting.Network

	'SNMP User一覧クラス
	<XmlType(TypeName:="UserList")> _
	Public Class CUserList
		Inherits CollectionBase

		'インデクサ
		Default Public Property Item(ByVal index As Integer) _
		   As Parameter.CSnmpUser
			Get
				' The cast fails with an InvalidCastException if List holds anything other than a
				' CSnmpUser; the typed Add and Insert here accept only CSnmpUser.
				Return CType(List(index), Parameter.CSnmpUser)
			End Get
			Set(ByVal Value As Parameter.CSnmpUser)
				List(index) = Value
			End Set
		End Property

		'追加
		Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
			' Returns the zero-based position the item was placed at, e.g. 2 when two users are
			' already in the list.
			Return (List.Add(value))
		End Function

		'挿入
		Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
			List.Insert(index, value)
		End Sub

		'インデックス取得
		Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
			Return (List.IndexOf(value))
		End Function

		'削除
		Public Sub Remove(ByVal value As Parameter.CSnmpUser)
			List.Remove(value)
		End Sub

		'存在をチェック
		Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
			Return (List.Contains(value))
		End Function

		'コピー
		Public Function Copy() As CUserList
			Dim _obj As New CUserList
			For i As Integer = 0 To Count - 1
				' Each element goes through its own Copy, so the new list holds what those Copy
				' calls return rather than the original item references.
				_obj.Add(Item(i).Copy)
			Next i
			Return (_obj)
		End Function

		'比較
		Public Function Equals(ByVal objInfo As CUserList) As Boolean
			If objInfo Is Nothing Then
				Return (False)
			End If

			' After this length check, items are matched index by index, so lists holding the same
			' users in a different order compare unequal.
			If objInfo.Count <> Me.Count Then
				Return (False)
			End If

			For i As Integer = 0 To Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return (False)
				End If
			Next i

			Return (True)
		End Function

		' アクセス権から検索
		Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
			For i As Integer = 0 To Count - 1
				' Returns the first match only; if two users share an AccessType, the later ones
				' are never returned here.
				If Me.Item(i).AccessType = _AccessType Then
					Return (Me.Item(i))
				End If
			Next
			Return (Nothing)	'ERR
		End Function

		' 連番から検索
		Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
			For i As Integer = 0 To Count - 1
				If Me.Item(i).AccessType = _AccessType Then
					Return (i)
				End If
			Next
			' -1 means no user has that AccessType, the same sentinel that List.IndexOf uses.
			Return (-1)	'ERR
		End Function

		' パスワードIsSet
		Public Function IsSetPassword() As Boolean
			' Both lookups below must find an entry; if either returns Nothing, reading its flags
			' throws a NullReferenceException.
			Dim objSnmp As Parameter.CSnmpUser = Nothing	' NAクエリ対応
			Dim asd As Boolean

			' ReadWrite
			objSnmp = Me.GetItemByAccessType("ReadWrite")
			' Or does not short-circuit, so both flags are read even when the first is already
			' True; the result is True if either password is enabled.
			asd = objSnmp.IsEnableAuthPassword Or objSnmp.IsEnablePrivacyPassword
			If (asd = True) Then
				Return (True)
			End If

			' ReadOnly
			objSnmp = Me.GetItemByAccessType("ReadOnly")
			' Reached only when the ReadWrite user has neither password enabled; the ReadOnly user
			' then decides the result.
			asd = objSnmp.IsEnableAuthPassword Or objSnmp.IsEnablePrivacyPassword
			If (asd = True) Then
				Return (True)
			Else
				Return (False)
			End If
		End Function

	End Class

End Namespace
