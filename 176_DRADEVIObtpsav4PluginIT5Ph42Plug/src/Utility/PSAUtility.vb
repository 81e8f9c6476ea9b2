' Shared helpers for two settings screens: authentication server details, and IC card server
' groups. They build ListView column definitions and combo box item lists, with display text taken
' from CResource. They also check entries through Validater, reading its error state right after
' each Execute call and turning it into a resource key through CValidateError.ToResource. For IC
' card groups, the server choices come from the device's server list, minus servers already taken
' by other groups. Validation failures go back to the caller as a resource key in a ByRef string.
' The IC card validator also records the failing field on Validater and can set the entry's
' EditFlag to OnError.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl

Namespace Utility
	''' <summary>
	''' 認証サーバー詳細設定で使用する
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthServerDetailSetting

#Region "Constant"
		' SubItem
		''' <summary>※コンテキストメニュー分離に伴い未使用</summary>
		Public Const SUBITEM_EDIT_MODE As Integer = 0
		''' <summary></summary>
		Public Const SUBITEM_NUMBER As Integer = 1
		''' <summary></summary>
		Public Const SUBITEM_NAME As Integer = 2
		''' <summary></summary>
		Public Const SUBITEM_SERVER_TYPE As Integer = 3
#End Region

		''' <summary>
		'''  リストエラーチェック
		'''  </summary>
		'''  <param name="objServerSetting">チェック内容</param>
		'''  <remarks></remarks>
		Public Shared Function IsEdited(objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
			' Passes the question to the setting object itself. A Nothing argument throws
			' NullReferenceException because there is no guard.
			Return objServerSetting.IsServerEdited()
		End Function

		''' <summary>
		'''  リストエラーチェック
		'''  </summary>
		'''  <param name="objServerSetting">チェック内容</param>
		'''  <remarks></remarks>
		Public Shared Function IsError(objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
			' Same delegation as IsEdited, here to the setting's own error state.
			Return objServerSetting.IsServerError()
		End Function

		''' <summary>
		'''  リストカラム初期設定情報作成 サーバー選択用
		'''  </summary>
		Public Shared Function CreateListColumns() As CListView.CListColumnCollection
			' Columns are added in the order of their sub-item constants, 0 to 3. The list view
			' shows them in this order because ResetListColumns adds them as the collection
			' enumerates.
			Dim objListColumnCollection As New CListView.CListColumnCollection
			objListColumnCollection.Add(New CListView.CListColumn(CAuthServerDetailSetting.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))

			objListColumnCollection.Add(New CListView.CListColumn(CAuthServerDetailSetting.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
			objListColumnCollection.Add(New CListView.CListColumn(CAuthServerDetailSetting.SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName", "", ""), 100, HorizontalAlignment.Left, True))
			' The last column is given -2 as its width instead of a pixel count like the others.
			' The value is passed on to CListColumn unchanged.
			objListColumnCollection.Add(New CListView.CListColumn(CAuthServerDetailSetting.SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType", "", ""), -2, HorizontalAlignment.Left, True))
			Return objListColumnCollection
		End Function

		''' <summary>
		''' リストカラムの再構築
		''' </summary>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
			With lstView
				' ListView.Clear removes all items as well as all columns, so the caller must
				' refill the rows after rebuilding the columns.
				Call .Clear()
				For Each objColumn As CListView.CListColumn In objListColumnCollection
					' Each column appends itself to the view's Columns collection, so the
					' collection's order sets the display order.
					Call objColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

		''' <summary>
		''' LDAP認証方式選択リスト情報一覧を作成します。
		''' </summary>
		''' <returns></returns>
		Public Shared Function GetLdapAuthenticationItemList() As ArrayList
			Dim AryAuthenticationList As New ArrayList()
			' The first argument is the stored value ("Simple" or "Sasl"), and the second is the
			' localized text shown in the combo box.
			AryAuthenticationList.Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
			AryAuthenticationList.Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
			Return AryAuthenticationList
		End Function

#Region "Validator"

		''' <summary>
		''' パラメータ設定エラーチェックを行います。
		''' </summary>
		''' <param name="objServerSetting"></param>
		''' <param name="intListIndex"></param>
		''' <param name="strErrorResource"></param>
		''' <returns></returns>
		Public Shared Function Validator(ByVal objServerSetting As CAuthMode, ByVal intListIndex As Integer, ByRef strErrorResource As String) As Boolean
			' Cleared first so the caller gets an empty key whenever the check passes.
			strErrorResource = ""
			' ErrorStatus and ErrorFormatPatternValue are read right after Execute, so they
			' reflect this call's result. Another Execute in between would replace them.
			If Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) = False Then
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' パラメータ設定エラーチェックを行います。
		''' </summary>
		''' <param name="objAuthenticationServerInfo"></param>
		''' <param name="intListIndex"></param>
		''' <param name="objAuthenticationServerInfoList"></param>
		''' <param name="strErrorResource"></param>
		''' <returns></returns>
		Public Shared Function Validator(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList, ByRef strErrorResource As String) As Boolean
			strErrorResource = ""
			' This overload checks only the single server info through Validater. It does not run
			' IsDuplicate.
			If Validater.Execute(objAuthenticationServerInfo) = False Then
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			Else
				If strErrorResource = "" Then
					Return True
				Else
					Return False
				End If
			End If
		End Function

		''' <summary>
		'''   全項目を対象にパラメータ設定エラーチェックを行います
		''' </summary>
		''' <param name="objServerSetting">対象データ</param>
		''' <param name="IsError"></param>
		''' <remarks></remarks>
		Public Shared Sub AllValidator(ByVal objServerSetting As CAuthMode, ByRef IsError As Boolean)
			'サーバー設定
			If Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) = False Then
				' IsError is only ever set to True, never reset. A caller can start with False and
				' pass the same variable through several checks to collect any failure.
				IsError = True
			End If
		End Sub

		''' <summary>
		''' サーバー名重複チェックを行います
		''' </summary>
		Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
			' Compares the given server's name with every other entry in the list. A match on a
			' non-empty name means a duplicate.
			Dim blnDuplicate As Boolean = False
			With objAuthenticationServerInfoList
				For i As Integer = 0 To .Count - 1
					With CType(.Item(i), CAuthenticationServerInfo)
						' The entry at intListIndex is skipped so an item is never compared with
						' itself. With -1, as for an entry not yet in the list, every entry is
						' compared.
						If Not (i = intListIndex) Then
							' Entries with an empty name are never compared. As a result, an empty
							' name being checked is never reported as a duplicate.
							If Not (.ServerName = String.Empty) Then
								' For example, names [A, B, A] checked at index 0 with name A give
								' a match at i=2, so the result is True. Case handling follows the
								' VB = operator under the project's Option Compare setting.
								If .ServerName = objAuthenticationServerInfo.ServerName Then
									'重複あり
									blnDuplicate = True
									Exit For
								End If
							End If
						End If
					End With
				Next
			End With
			Return blnDuplicate
		End Function

		''' <summary>
		''' Functionsの制限設定(3way)一覧作成
		''' </summary>
		Public Shared Function GetFunctionLimit3Way() As ArrayList
			Dim AryFunctionLimit3Way As New ArrayList

			' Three-way limit: the stored values are "All", "BlackOnly" and "Off", each paired
			' with localized text.
			AryFunctionLimit3Way.Add(New CComboBoxListItem("All", CResource.GetResource("EnableColorBlack", "", "")))
			AryFunctionLimit3Way.Add(New CComboBoxListItem("BlackOnly", CResource.GetResource("EnableBlackOnly", "", "")))
			AryFunctionLimit3Way.Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission", "", "")))

			Return AryFunctionLimit3Way
		End Function

		''' <summary>
		''' Functionsの制限設定(2way)_宛先マニュアル入力用一覧作成
		''' </summary>
		Public Shared Function GetFunctionLimitAddressManualInput() As ArrayList
			Dim AryFunctionLimitAddressManualInput As New ArrayList

			' The manual address-input limit stores "On", "FaxOnly" or "Off". This differs from
			' the "All"/"Off" values used by the monochrome list below.
			AryFunctionLimitAddressManualInput.Add(New CComboBoxListItem("On", CResource.GetResource("Permission", "", "")))
			AryFunctionLimitAddressManualInput.Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly", "", "")))
			AryFunctionLimitAddressManualInput.Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission", "", "")))

			Return AryFunctionLimitAddressManualInput
		End Function

		''' <summary>
		''' Functionsの制限設定(2way)_Monochrome用一覧作成
		''' </summary>
		Public Shared Function GetFunctionLimitMonochrome2Way() As ArrayList
			Dim AryFunctionLimitMonochrome2Way As New ArrayList

			' Two-way limit whose permitted value is "All", matching the three-way list, rather
			' than "On".
			AryFunctionLimitMonochrome2Way.Add(New CComboBoxListItem("All", CResource.GetResource("Permission", "", "")))
			AryFunctionLimitMonochrome2Way.Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission", "", "")))

			Return AryFunctionLimitMonochrome2Way
		End Function

#End Region 'Validator

	End Class

	''' <summary>
	''' ICカード認証サーバーグループに必要な各種共通処理を提供します
	''' </summary>
	Public Class CAuthICCServerGroupInfo

#Region "Constant"
		' SubItem
		''' <summary></summary>
		Public Const SUBITEM_STATUS As Integer = 0
		''' <summary></summary>
		Public Const SUBITEM_NUMBER As Integer = 1
		''' <summary></summary>
		Public Const SUBITEM_SERVER_GROUP_NAME As Integer = 2
		''' <summary></summary>
		Public Const SUBITEM_SERVER_GROUP_CONNECTION_METHOD As Integer = 3
#End Region

		''' <summary>
		'''  リストエラーチェック
		'''  </summary>
		'''  <param name="objServerGroupSetting">チェック内容</param>
		'''  <remarks></remarks>
		Public Shared Function IsEdited(objServerGroupSetting As CServerGroupSetting) As Boolean
			' Edit state comes from the whole ICC server group list, not from a single entry.
			Return objServerGroupSetting.IccServerGroupInfoList.IsEdited()
		End Function

		''' <summary>
		'''  リストエラーチェック
		'''  </summary>
		'''  <param name="objServerGroupSetting">チェック内容</param>
		'''  <remarks></remarks>
		Public Shared Function IsError(objServerGroupSetting As CServerGroupSetting) As Boolean
			' Error state likewise comes from the whole ICC server group list.
			Return objServerGroupSetting.IccServerGroupInfoList.IsError()
		End Function

		''' <summary>
		'''  使用するリストカラムの設定について行います
		'''  </summary>
		'''  <remarks></remarks>
		Public Shared Function CreateListColumns() As CListView.CListColumnCollection
			Dim objListColumnCollection As New CListView.CListColumnCollection
			objListColumnCollection.Add(New CListView.CListColumn(CAuthICCServerGroupInfo.SUBITEM_STATUS, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			' The number column here is 35 wide and right-aligned. In CAuthServerDetailSetting it
			' is 40 wide and centered.
			objListColumnCollection.Add(New CListView.CListColumn(CAuthICCServerGroupInfo.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 35, HorizontalAlignment.Right, True))
			objListColumnCollection.Add(New CListView.CListColumn(CAuthICCServerGroupInfo.SUBITEM_SERVER_GROUP_NAME, CResource.GetResource("ListColumn_ServerGroupName", "", ""), 120, HorizontalAlignment.Left, True))
			objListColumnCollection.Add(New CListView.CListColumn(CAuthICCServerGroupInfo.SUBITEM_SERVER_GROUP_CONNECTION_METHOD, CResource.GetResource("ListColumn_ServerGroupConnectionMethod", "", ""), 150, HorizontalAlignment.Left, True))
			Return objListColumnCollection
		End Function

		''' <summary>
		'''  リストカラムの再構築
		'''  </summary>
		'''  <param name="objListColumnCollection">カラムコレクション</param>
		''' <param name="lstView">リストビュー</param>
		''' <remarks></remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
			With lstView
				' As in the other class, Clear also drops the rows, so items must be added again
				' afterwards.
				Call .Clear()
				For Each objColumn As CListView.CListColumn In objListColumnCollection
					Call objColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

		''' <summary>
		'''  [0,1,2・・・] リスト情報一覧を作成します。第1段目
		''' </summary>
		''' <param name="objDevice">デバイスオブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetServerSelect1ItemList(ByVal objDevice As DataObjectV613.CDevice, ByVal CurrentIccServerGroupInfo As CIccServerGroupInfo) As ArrayList
			Dim aryList As New ArrayList
			' CreateServerSelectItemList is an instance method, so a temporary instance is
			' created. The class has no instance fields, so the instance carries no state.
			Dim objCAuthICCServerGroupInfo As New CAuthICCServerGroupInfo
			' The first-stage list gets no leading "0" entry, so only real server indexes can be
			' chosen.
			aryList = objCAuthICCServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentIccServerGroupInfo, aryList)
			Return aryList
		End Function

		''' <summary>
		'''  [0,1,2・・・] リスト情報一覧を作成します。第2段目
		''' </summary>
		''' <param name="objDevice">デバイスオブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetServerSelect2ItemList(ByVal objDevice As DataObjectV613.CDevice, ByVal CurrentIccServerGroupInfo As CIccServerGroupInfo) As ArrayList
			Dim aryList As New ArrayList
			Dim objCAuthICCServerGroupInfo As New CAuthICCServerGroupInfo
			' The second stage starts with value 0 and text "0". CreateServerSelectItemList and
			' Validator treat ServerSelect2 "0" as no second server.
			aryList.Add(New CComboBoxListItem(0, "0"))
			aryList = objCAuthICCServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentIccServerGroupInfo, aryList)
			Return aryList
		End Function

		''' <summary>
		''' サーバーセレクトリストの選択肢作成
		''' </summary>
		Public Function CreateServerSelectItemList(ByVal objDevice As DataObjectV613.CDevice, ByVal CurrentIccServerGroupInfo As CIccServerGroupInfo, aryServerSelect1List As ArrayList) As ArrayList
			' Holds server indexes as strings. Servers are added first, then any index used by
			' another group is removed.
			Dim aryAuthServerList As New Specialized.StringCollection

			For Each objICCServerGroupServerInfo As CIccServerGroupServerInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList
				' Only servers flagged Registered, Modified or Appended are offered. Any other
				' flag, including OnError, drops the server.
				Select Case objICCServerGroupServerInfo.EditFlag
					Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
						'保持しておく
					Case Else
						Continue For
				End Select
				' StringCollection allows duplicates, and Remove below deletes only the first
				' match. If two servers shared an index, one copy would stay.
				aryAuthServerList.Add(objICCServerGroupServerInfo.Index)
			Next

			For Each objICCServerGroupInfo As CIccServerGroupInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList
				' The group being edited is skipped so its own current selections stay in the
				' list. Example: servers 1, 2 and 3; the current group uses 1; another group uses
				' 2 and "0". The result is 1 and 3.
				If objICCServerGroupInfo.Index.Equals(CurrentIccServerGroupInfo.Index) Then
					Continue For
				End If
				' Only groups flagged Registered, Modified or Appended reserve servers. Groups
				' with other flags leave their selections free.
				Select Case objICCServerGroupInfo.EditFlag
					Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
						'保持しておく
					Case Else
						Continue For
				End Select
				If aryAuthServerList.Contains(objICCServerGroupInfo.ServerSelect1) Then
					Call aryAuthServerList.Remove(objICCServerGroupInfo.ServerSelect1)
				End If
				' "0" means no second server, so it is not looked up for removal.
				If Not (objICCServerGroupInfo.ServerSelect2.Equals("0")) Then
					If aryAuthServerList.Contains(objICCServerGroupInfo.ServerSelect2) Then
						Call aryAuthServerList.Remove(objICCServerGroupInfo.ServerSelect2)
					End If
				End If
			Next

			With aryServerSelect1List
				For Each Tmp As String In aryAuthServerList
					' CInt throws InvalidCastException if an index string is not numeric. The
					' item's value is the integer and its text is the original string.
					Call aryServerSelect1List.Add(New CComboBoxListItem(CInt(Tmp), Tmp))
				Next
			End With

			' The list passed in is extended in place and returned, so any leading "0" entry added
			' by the caller stays first.
			Return aryServerSelect1List
		End Function

		''' <summary>
		'''  [0,1,2・・・] リスト情報一覧を作成します。第1段目
		''' </summary>
		''' <param name="objDevice">デバイスオブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetExternalServerItemList(ByVal objDevice As DataObjectV613.CDevice) As ArrayList
			Dim aryList As New ArrayList
			Dim objCAuthICCServerGroupInfo As New CAuthICCServerGroupInfo
			' Value 0 with text "0" comes first, ahead of the server group indexes.
			aryList.Add(New CComboBoxListItem(0, "0"))
			aryList = objCAuthICCServerGroupInfo.CreateExternalServerItemList(objDevice, aryList)
			Return aryList
		End Function

		''' <summary>
		''' リモート認証サーバーリストの選択肢作成
		''' </summary>
		Public Function CreateExternalServerItemList(ByVal objDevice As DataObjectV613.CDevice, aryServerSelect1List As ArrayList) As ArrayList
			Dim aryAuthServerList As New Specialized.StringCollection
			' Unlike the server selection lists, groups are not removed here when another entry
			' uses them. Every group flagged Registered, Modified or Appended is offered.
			For Each objServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo In objDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
				Select Case objServerGroupInfo.EditFlag
					Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
						'保持しておく
					Case Else
						Continue For
				End Select
				' Indexes are taken from DeviceDataB02, not DeviceData, which the server selection
				' lists read.
				aryAuthServerList.Add(objServerGroupInfo.Index)
			Next
			With aryServerSelect1List
				For Each Tmp As String In aryAuthServerList
					' As above, each index must be numeric for CInt. Items keep the order of
					' ServerGroupInfoList.
					Call aryServerSelect1List.Add(New CComboBoxListItem(CInt(Tmp), Tmp))
				Next
			End With

			Return aryServerSelect1List
		End Function

		''' <summary>
		'''  [0,1,2・・・20] リスト情報一覧を作成します。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetSynchronizedServerItemList() As ArrayList
			Dim aryList As New ArrayList
			With aryList
				' The loop bounds are inclusive, giving 21 items valued 0 to 20, each with its
				' number as text.
				For i As Integer = 0 To 20
					.Add(New CComboBoxListItem(i, i.ToString()))
				Next
			End With
			Return aryList
		End Function

		''' <summary>
		'''  Card Search Attribute のリスト情報一覧を作成します。
		''' </summary>
		Public Shared Function GetCardSearchAttributeItemList() As ArrayList
			Dim AryCardSearchAttributeItemList As New ArrayList
			' Stored values are "CapitalAndSmall", "CapitalLetter" and "SmallLetter", with
			' localized text.
			AryCardSearchAttributeItemList.Add(New CComboBoxListItem("CapitalAndSmall", CResource.GetResource("CardSearchAttribute_CapitalAndSmall", "", "")))
			AryCardSearchAttributeItemList.Add(New CComboBoxListItem("CapitalLetter", CResource.GetResource("CardSearchAttribute_CapitalLetter", "", "")))
			AryCardSearchAttributeItemList.Add(New CComboBoxListItem("SmallLetter", CResource.GetResource("CardSearchAttribute_SmallLetter", "", "")))

			Return AryCardSearchAttributeItemList
		End Function


		''' <summary>
		'''  [Common, Select] リスト情報一覧を作成します。第1段目
		''' </summary>
		Public Shared Function GetUserNameSelectItemList() As ArrayList
			Dim AryUserNameSelectList As New ArrayList
			' Stored values are "Common" and "Select".
			AryUserNameSelectList.Add(New CComboBoxListItem("Common", CResource.GetResource("UserNameSelect_Common", "", "")))
			AryUserNameSelectList.Add(New CComboBoxListItem("Select", CResource.GetResource("UserNameSelect_Select", "", "")))

			Return AryUserNameSelectList
		End Function

		''' <summary>
		'''  [Auth, 1stServer] リスト情報一覧を作成します。第1段目
		''' </summary>
		Public Shared Function GetRegistIccInfoServerItemList() As ArrayList
			Dim AryRegistIccInfoServerList As New ArrayList
			' Stored values are "Auth" and "1stServer".
			AryRegistIccInfoServerList.Add(New CComboBoxListItem("Auth", CResource.GetResource("RegistIccInfoServer_Auth", "", "")))
			AryRegistIccInfoServerList.Add(New CComboBoxListItem("1stServer", CResource.GetResource("RegistIccInfoServer_1stServer", "", "")))

			Return AryRegistIccInfoServerList
		End Function


#Region "Validator"

		''' <summary>
		''' パラメータ設定エラーチェックを行います。
		''' </summary>
		''' <param name="objAuthICCServerGroupInfo"></param>
		''' <param name="intListIndex"></param>
		''' <param name="strErrorResource"></param>
		''' <returns></returns>
		Public Shared Function Validator(ByVal objAuthICCServerGroupInfo As CIccServerGroupInfo, ByVal intListIndex As Integer, IccServerGroupInfoList As CIccServerGroupInfoList, ByRef strErrorResource As String, ByRef IccServerGroupServerInfoList As CIccServerGroupServerInfoList) As Boolean

			' Cleared so a passing check returns an empty key.
			strErrorResource = ""

			' The checks run in a fixed order: Validater, duplicate name, missing first server,
			' then both servers equal. The first failure sets the key and returns, so later checks
			' are not reached.
			If Validater.Execute(objAuthICCServerGroupInfo, IccServerGroupServerInfoList) = False Then
				' Validater's own result decides the key here; the later checks set their key
				' directly.
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			ElseIf IsDuplicateServerGroupName(objAuthICCServerGroupInfo, intListIndex, IccServerGroupInfoList) Then
				' Only the duplicate-name and same-server failures mark the entry OnError; the
				' other failures leave EditFlag as it is.
				objAuthICCServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.OnError
				' A literal resource key is used here instead of one built by
				' CValidateError.ToResource.
				strErrorResource = "ValidateError_ServerGroupNameDuplicated"
				' Writes the failing field to Validater's shared error item, replacing whatever an
				' earlier call left there.
				Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO.ServerGroupName
				Return False
			ElseIf objAuthICCServerGroupInfo.ServerSelect1 Is Nothing Or String.Empty.Equals(objAuthICCServerGroupInfo.ServerSelect1) Then
				' ValidateError_NotInput 0
				strErrorResource = CValidateError.ToResource(Constant.Fixed.ERR_STATUS.Necessary, "")
				' The test above uses Or, which evaluates both sides. This causes no exception:
				' String.Empty.Equals(Nothing) returns False, and the Is Nothing test already
				' covers a missing value.
				Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO.ServerSelect1
				Return False
			ElseIf objAuthICCServerGroupInfo.ServerSelect1.Equals(objAuthICCServerGroupInfo.ServerSelect2) Then
				' ServerSelect1 is known to be non-empty here, so Equals is safe. For example, "3"
				' and "3" fail. ServerSelect2 "0" matches only if ServerSelect1 is also "0".
				objAuthICCServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.OnError
				strErrorResource = "ValidateError_BothServerSelectionDuplicated"
				Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO.ServerSelect2
				Return False
			Else
				' On this path strErrorResource still holds the empty string set at the start.
				If strErrorResource = "" Then
					Return True
				Else
					Return False
				End If
			End If

		End Function

		''' <summary>
		''' サーバーグループ名の重複チェックを行います
		''' </summary>
		Public Shared Function IsDuplicateServerGroupName(ByVal objIccServerGroupInfo As CIccServerGroupInfo, ByVal intListIndex As Integer, ByVal objIccServerGroupInfoList As CIccServerGroupInfoList) As Boolean
			' Works like IsDuplicate, applied to server group names in the ICC group list.
			Dim blnDuplicate As Boolean = False
			With objIccServerGroupInfoList
				For i As Integer = 0 To .Count - 1
					With CType(.Item(i), CIccServerGroupInfo)
						' The entry at intListIndex is the one being edited and is never compared
						' with itself.
						If Not (i = intListIndex) Then
							If Not (.ServerGroupName = String.Empty) Then
								' Only non-empty names are compared. For example, ["G1", "", "G1"]
								' checked at index 2 with name G1 matches at i=0.
								If .ServerGroupName = objIccServerGroupInfo.ServerGroupName Then
									'重複あり
									blnDuplicate = True
									Exit For
								End If
							End If
						End If
					End With
				Next
			End With
			Return blnDuplicate
		End Function

#End Region

	End Class
End Namespace
