' Supports the authentication-server list screen. It reports whether a CServerSetting has edits or
' errors, builds and reapplies the list-view columns, and checks each authentication server entry.
' Each entry is validated in two stages: first the shared Define.Validater rules, then a scan of
' the whole list for a duplicate server name. A failing entry gets an error EditFlag so the list
' can mark it. AllValidator drives Validator over the entries in turn, and Validator calls
' IsDuplicate.
Imports DRADEVIO.bt.psa.v2.Library.Combo

Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant.Fixed

Namespace Utility
	Public Class CAuthServerSetting

		''' <summary>
		''' Sub-item indexes of the server list view; CreateListColumns passes the same numbers as
		''' each column's id, so the column id equals its sub-item index.
		''' </summary>
		Public Const SUBITEM_EDIT_MODE As Integer = 0
		Public Const SUBITEM_NUMBER As Integer = 1
		Public Const SUBITEM_NAME As Integer = 2
		Public Const SUBITEM_SERVER_TYPE As Integer = 3

		''' <summary>
		''' Returns True as soon as any of three change markers is set: the server info list, the
		''' function-limit data, or the default-server flag.
		''' </summary>
		Public Shared Function IsEdited(ByVal objServerSetting As CServerSetting) As Boolean

			If objServerSetting.AuthenticationServerInfoList.IsEdited Then
				'サーバーID情報一覧変更あり
				Return True

			ElseIf objServerSetting.FunctionLimit.IsModified Then
				'ファンクション制限情報変更あり
				Return True

			ElseIf objServerSetting.DefaultServerModifyFlag Then
				'デフォルトサーバー変更あり
				Return True
			End If

			Return False
		End Function

		''' <summary>
		''' Only the server list and the function limit are asked for errors; the default-server
		''' flag plays no part here.
		''' </summary>
		Public Shared Function IsError(ByVal objServerSetting As CServerSetting) As Boolean

			If objServerSetting.AuthenticationServerInfoList.IsError Then
				Return True
			ElseIf objServerSetting.FunctionLimit.IsError Then
				Return True
			End If

			Return False
		End Function

		Public Shared Function CreateListColumns() As CListColumnCollection
			Dim objListColumnCollection As CListColumnCollection

			objListColumnCollection = New CListColumnCollection

			With objListColumnCollection
				.Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
				.Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName"), 100, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType"), -2, HorizontalAlignment.Left, True))
			End With

			Return objListColumnCollection
		End Function

		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
			Dim objListColumn As CListColumn
			With lstView
				' ListView.Clear removes both items and columns, so after this the view holds only
				' the rebuilt columns and must be refilled with rows.
				.Clear()

				For Each objListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next

			End With
		End Sub

		'認証方式(ログイン方式)のリストを返す
		Public Shared Function GetLdapAuthenticationItemList() As ArrayList
			Dim lstItems As ArrayList
			lstItems = New ArrayList

			With lstItems
				.Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple")))			'単純（Simple）
				.Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl")))						'SASL
			End With

			Return lstItems
		End Function

		Public Shared Function Validator(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
									ByVal intListIndex As Integer, _
									ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList, _
									ByRef strErrorResource As String) As Boolean
			strErrorResource = ""
			' A rule failure returns at once with a resource built from the validator's status and
			' format pattern, so the duplicate scan runs only on entries that pass the rules.
			If Not Define.Validater.Execute(objAuthenticationServerInfo) Then '入力値チェック
				strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
				Return False
			End If

			If IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) Then
				' A duplicate marks the entry OnErrorDuplicate and records ServerName as the
				' validator's failing item before returning False.
				objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
				strErrorResource = "ValidateError_ServerNameDuplicated"
				Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
				Return False
			End If

			If strErrorResource = "" Then
				Return True
			Else
				Return False
			End If
		End Function

		Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList)
			Dim intIdx As Integer
			Dim strError As String

			strError = ""

			intIdx = 0
			With objAuthenticationServerInfoList
				For intIdx = 0 To .Count - 1
					' Only entries with IsEntry set are checked. Each failing entry is set to
					' OnError, which replaces the OnErrorDuplicate flag that Validator set for a
					' duplicate. The message left in strError is overwritten by the next entry's
					' check.
					If .Item(intIdx).IsEntry Then
						If Not Validator(.Item(intIdx), intIdx, objAuthenticationServerInfoList, strError) Then
							.Item(intIdx).EditFlag = CEnumDefine.EEditFlag.OnError
						End If
					End If
				Next intIdx
			End With

		End Sub
		'サーバー名の重複チェック
		Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
										ByVal intListIndex As Integer, _
										ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList) _
										As Boolean
			Dim blnDuplicate As Boolean
			Dim intIdx As Integer
			blnDuplicate = False

			With objAuthenticationServerInfoList
				For intIdx = 0 To .Count - 1
					With .Item(intIdx)
						' The entry's own slot is skipped and blank names never match. For names
						' ["A", "", "A"], checking index 0 finds index 2 and returns True. An
						' empty candidate name is never reported as a duplicate.
						If intIdx <> intListIndex Then
							If .ServerName <> "" Then
								If .ServerName = objAuthenticationServerInfo.ServerName Then
									blnDuplicate = True
									Exit For
								End If
							End If
						End If
					End With
				Next intIdx
			End With

			IsDuplicate = blnDuplicate
		End Function

	End Class

End Namespace
