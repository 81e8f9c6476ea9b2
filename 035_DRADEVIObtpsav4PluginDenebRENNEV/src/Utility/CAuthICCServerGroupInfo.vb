' Supplies the list-view columns, combo-box item lists and input checks for editing the ICC server
' groups held in a device's authentication settings. CreateServerSelectItemList builds the
' server-selection lists. It gathers the indexes of eligible servers, then removes those already
' chosen by other groups, so the shared Get methods only seed a list and pass it in. The second
' selection and the external server list are seeded with a leading 0 item. The external server
' list is built the same way from a separate server-group list but removes nothing. Validator runs
' the generic field check first and then the group-level rules, and reports the first failure
' through a resource key and the shared Validater error item.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility
	''' <summary>管理情報の認証ICC情報の変換を行うためのクラスです。</summary>
	''' <remarks></remarks>
	Public Class CAuthICCServerGroupInfo
		''' <summary>ステータス交互でセットします。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_STATUS As Integer = 0

		''' <summary>項目の交互でセットされる値です。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_NUMBER As Integer = 1

		''' <summary>名前の交互でセットされる値です。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_SERVER_GROUP_NAME As Integer = 2

		''' <summary>認証方式の交互でセットされる値です。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_SERVER_GROUP_CONNECTION_METHOD As Integer = 3



#Region "オブジェクトメソッド"

		''' <summary>ICCデータの編集状態を取得します。</summary>
		''' <param name="objServerGroupSetting"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsEdited(ByVal objServerGroupSetting As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
			' Answers from the IsEdited of the whole ICC group list, not from any single entry.
			Return objServerGroupSetting.IccServerGroupInfoList.IsEdited
		End Function

		''' <summary>データのエラー状態を取得します。</summary>
		''' <param name="objServerGroupSetting"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsError(ByVal objServerGroupSetting As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
			' Like IsEdited, reads the error flag of the whole list rather than checking entries
			' here.
			Return objServerGroupSetting.IccServerGroupInfoList.IsError
		End Function

		''' <summary>認証ICC情報リストへ追加するメタデータを作成します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateListColumns() As CListView.CListColumnCollection
			' Each column is keyed by its SUBITEM_ constant: status, number, name and connection
			' method take keys 0 to 3. Widths are 65, 35, 120 and 150, and only the number column
			' is right-aligned.
			Dim objListColumnCollection As New CListView.CListColumnCollection
			objListColumnCollection.Add(New CListView.CListColumn(SUBITEM_STATUS, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			objListColumnCollection.Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 35, HorizontalAlignment.Right, True))
			objListColumnCollection.Add(New CListView.CListColumn(SUBITEM_SERVER_GROUP_NAME, CResource.GetResource("ListColumn_ServerGroupName", "", ""), 120, HorizontalAlignment.Left, True))
			objListColumnCollection.Add(New CListView.CListColumn(SUBITEM_SERVER_GROUP_CONNECTION_METHOD, CResource.GetResource("ListColumn_ServerGroupConnectionMethod", "", ""), 150, HorizontalAlignment.Left, True))
			Return objListColumnCollection
		End Function

		''' <summary>認証ICC情報リストへ列を追加します。</summary>
		''' <param name="objListColumnCollection">列リスト</param>
		''' <param name="lstView">操作対象リスト</param>
		''' <remarks></remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
			' ListView.Clear removes all items as well as all columns, so this must run before
			' rows are added. The columns are then recreated in the collection's order.
			With lstView
				.Clear()
				Dim objListColumn As CListView.CListColumn
				For Each objListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

		''' <summary>認証ICC情報コモンのサーバー選択1リスト取得します。</summary>
		''' <param name="objDevice">デバイス情報</param>
		''' <param name="CurrentIccServerGroupInfo">認証ICC情報</param>
		''' <returns>ControlServerControl1 : metadata</returns>
		''' <remarks></remarks>
		Public Shared Function GetServerSelect1ItemList(ByVal objDevice As DataObjectV71.CDevice, ByVal CurrentIccServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo) As ArrayList
			' The first selection gets no leading 0 entry, so it only offers servers not claimed
			' by another group, and an empty result means no server is free.
			Dim aryServerSelect1List As New ArrayList

			Dim objServerGroupInfo As New CAuthICCServerGroupInfo
			aryServerSelect1List = objServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentIccServerGroupInfo, aryServerSelect1List)

			Return aryServerSelect1List

		End Function

		''' <summary>認証ICC情報コモンのサーバー選択2リスト取得します。</summary>
		''' <param name="objDevice">デバイス情報</param>
		''' <param name="CurrentIccServerGroupInfo">認証ICC情報</param>
		''' <returns>ControlServerControl2 : metadata</returns>
		''' <remarks></remarks>
		Public Shared Function GetServerSelect2ItemList(ByVal objDevice As DataObjectV71.CDevice, ByVal CurrentIccServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo) As ArrayList
			Dim aryServerSelect1List As New ArrayList

			Dim objServerGroupInfo As New CAuthICCServerGroupInfo
			' Item 0 goes first so the second selection can stay unset. CreateServerSelectItemList
			' treats a ServerSelect2 of "0" as no choice and appends the free servers after this
			' item.
			aryServerSelect1List.Add(New CComboBoxListItem(0, "0"))
			aryServerSelect1List = objServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentIccServerGroupInfo, aryServerSelect1List)

			Return aryServerSelect1List

		End Function

		''' <summary>認証ICC情報コモンのサーバー選択1、２リスト取得します。</summary>
		''' <param name="objDevice">デバイス情報</param>
		''' <param name="CurrentIccServerGroupInfo">認証ICC情報</param>
		''' <param name="aryServerSelect1List">ControlServerSelect1のアイテムリスト</param>
		''' <returns>ControlServerControl2 : metadata</returns>
		''' <remarks></remarks>
		Public Function CreateServerSelectItemList(ByVal objDevice As DataObjectV71.CDevice, ByVal CurrentIccServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo, ByVal aryServerSelect1List As ArrayList) As ArrayList

			' サーバー選択を取得
			Dim ServerSelectItemList As New System.Collections.Specialized.StringCollection
			' 認証ICCサーバー情報リスト
			For Each objIccServerInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupServerInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList
				'編集状態判定
				Select Case (objIccServerInfo.EditFlag)
					' Only servers whose edit flag is Modified, 1 (Appended) or 3 (Registered) become candidates. Any other
					' flag keeps the server out of both selection lists.
					Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
						 CType(1, DataObjectV71.Device.Common.CEnumDefine.EEditFlag), _
						 CType(3, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
						' Candidates are collected in the order of IccServerGroupServerInfoList,
						' and the combo box keeps that order.
						ServerSelectItemList.Add(objIccServerInfo.Index)
				End Select
			Next
			' 認証ICC情報リスト
			For Each objIccServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList
				'同じではないか判定
				If objIccServerGroupInfo.Index.Equals(CurrentIccServerGroupInfo.Index) = False Then
					'編集状態判定
					Select Case (objIccServerGroupInfo.EditFlag)
						' Groups are compared by Index, so the group being edited is skipped and
						' its own ServerSelect1 and ServerSelect2 remain selectable. Only other
						' groups with an accepted edit flag claim servers. Example: servers 1, 2
						' and 3 are candidates, and another group uses "2" as ServerSelect1 and
						' "0" as ServerSelect2, so 1 and 3 are left.
						Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
							 CType(1, DataObjectV71.Device.Common.CEnumDefine.EEditFlag), _
							 CType(3, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
							' 既に選ばれている サーバー選択1を判定
							If ServerSelectItemList.Contains(objIccServerGroupInfo.ServerSelect1) Then
								'Error とない場合削除
								ServerSelectItemList.Remove(objIccServerGroupInfo.ServerSelect1)
							End If
							' 既に選ばれている サーバー選択2を判定
							If objIccServerGroupInfo.ServerSelect2.Equals("0") = False Then
								' "0" is the no-server value, so it is skipped rather than looked
								' up. StringCollection.Remove drops only the first matching entry,
								' so an index listed twice among the servers would still leave one
								' copy.
								If ServerSelectItemList.Contains(objIccServerGroupInfo.ServerSelect2) Then
									'Error とない場合削除
									ServerSelectItemList.Remove(objIccServerGroupInfo.ServerSelect2)
								End If
							End If
					End Select
				End If
			Next
			' ComboBox Item作成
			With aryServerSelect1List
				For Each strServerSelect As String In ServerSelectItemList
					' Each remaining index becomes an item whose value is its integer form and
					' whose text is the index itself, e.g. "3" becomes (3, "3"). CInt throws for
					' text that is not a number, so indexes must be numeric.
					.Add(New CComboBoxListItem(CInt(strServerSelect), strServerSelect))
				Next
			End With

			' The caller's list is filled in place and also returned, so reassigning it in the Get
			' methods yields the same object.
			Return aryServerSelect1List
		End Function

		''' <summary>認証ICC情報コモンの外部サーバーグループ番号リスト取得します。</summary>
		''' <param name="objDevice">デバイス情報</param>
		''' <returns>ControlExternalServerControl1 : metadata</returns>
		''' <remarks></remarks>
		Public Shared Function GetExternalServerItemList(ByVal objDevice As DataObjectV71.CDevice) As ArrayList
			Dim aryExternalServerList As New ArrayList

			Dim objServerGroupInfo As New CAuthICCServerGroupInfo
			' As with the second server selection, 0 is offered first as the no-group value before
			' the device's groups are appended.
			aryExternalServerList.Add(New CComboBoxListItem(0, "0"))
			aryExternalServerList = objServerGroupInfo.CreateExternalServerItemList(objDevice, aryExternalServerList)

			Return aryExternalServerList
		End Function

		''' <summary>認証ICC情報コモンの外部サーバーグループ番号リスト一覧をコンボボックス取得形式で返します。</summary>
		''' <param name="objDevice">デバイス情報</param>
		''' <param name="aryServerSelect1List">ControlServerSelect1のアイテムリスト</param>
		''' <returns>ControlServerControl2 : metadata</returns>
		''' <remarks></remarks>
		Public Function CreateExternalServerItemList(ByVal objDevice As DataObjectV71.CDevice, ByVal aryServerSelect1List As ArrayList) As ArrayList

			' サーバー選択を取得
			Dim ExternalServerItemList As New System.Collections.Specialized.StringCollection
			' 認証ICCサーバー情報リスト
			For Each objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo In objDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
				'編集状態判定
				Select Case (objServerGroupInfo.EditFlag)
					Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
						 CType(1, DataObjectV71.Device.Common.CEnumDefine.EEditFlag), _
						 CType(3, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
						' Unlike CreateServerSelectItemList, this reads ServerGroupInfoList under
						' DeviceDataB02 rather than DeviceData. It removes nothing, so a group
						' already picked elsewhere is still offered, though the edit-flag filter
						' is the same.
						ExternalServerItemList.Add(objServerGroupInfo.Index)
				End Select
			Next

			' ComboBox Item作成
			With aryServerSelect1List
				For Each strExternalServer As String In ExternalServerItemList
					' Same conversion as the server lists, so each Index must parse as an integer.
					.Add(New CComboBoxListItem(CInt(strExternalServer), strExternalServer))
				Next
			End With

			Return aryServerSelect1List
		End Function

		''' <summary>認証ICC情報の同期間隔(時)リスト一覧をコンボボックス取得形式で返します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetSynchronizedServerItemList() As ArrayList
			Dim aryHourItemList As New ArrayList
			Dim intHourIndex As Integer
			' Both bounds are inclusive, giving 21 items from 0 to 20, each with the number as
			' both value and text.
			For intHourIndex = 0 To 20 Step 1
				aryHourItemList.Add(New CComboBoxListItem(intHourIndex, intHourIndex.ToString()))
			Next
			Return aryHourItemList
		End Function

		''' <summary>認証ICC情報の入力許可属性リスト一覧をコンボボックス取得形式で返します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetCardSearchAttributeItemList() As ArrayList
			Dim aryCardSearchAttributeItemList As New ArrayList
			With aryCardSearchAttributeItemList
				' The values are fixed identifiers, and only the displayed text is looked up from
				' resources, so a resource change alters the label but not the value the combo
				' reports.
				.Add(New CComboBoxListItem("CapitalAndSmall", CResource.GetResource("CardSearchAttribute_CapitalAndSmall", "", "")))
				.Add(New CComboBoxListItem("CapitalLetter", CResource.GetResource("CardSearchAttribute_CapitalLetter", "", "")))
				.Add(New CComboBoxListItem("SmallLetter", CResource.GetResource("CardSearchAttribute_SmallLetter", "", "")))
			End With
			Return aryCardSearchAttributeItemList
		End Function

		''' <summary>認証ICC情報のカード検索条件名称選択リスト一覧をコンボボックス取得形式で返します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetUserNameSelectItemList() As ArrayList
			Dim aryUserNameSelectItemList As New ArrayList
			With aryUserNameSelectItemList
				.Add(New CComboBoxListItem("Common", CResource.GetResource("UserNameSelect_Common", "", "")))
				.Add(New CComboBoxListItem("Select", CResource.GetResource("UserNameSelect_Select", "", "")))
			End With
			Return aryUserNameSelectItemList
		End Function


		''' <summary>認証ICC情報のユーザー情報取得サーバーリスト一覧をコンボボックス取得形式で返します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetRegistIccInfoServerItemList() As ArrayList
			Dim aryRegistIccInfoServerItemList As New ArrayList
			With aryRegistIccInfoServerItemList
				' Same pattern: "Auth" or "1stServer" is the value, and the label comes from
				' resources.
				.Add(New CComboBoxListItem("Auth", CResource.GetResource("RegistIccInfoServer_Auth", "", "")))
				.Add(New CComboBoxListItem("1stServer", CResource.GetResource("RegistIccInfoServer_1stServer", "", "")))
			End With
			Return aryRegistIccInfoServerItemList
		End Function

#End Region

#Region "コントロールチェックメソッド"

		''' <summary>入力値チェック処理を実施します。</summary>
		''' <param name="objAuthICCServerGroupInfo">対象アイテム(全体検査用)</param>
		''' <param name="intListIndex">対象アイテムのリストインデックス(全体検査用)</param>
		''' <param name="IccServerGroupInfoList">対象アイテムインデックス(全体検査用)</param>
		''' <param name="strErrorResource">エラー内容</param>
		''' <param name="IccServerGroupServerInfoList">グループに属するサーバーリスト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Validator(ByVal objAuthICCServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo,
										 ByVal intListIndex As Integer,
										 ByVal IccServerGroupInfoList As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfoList,
										 ByRef strErrorResource As String, ByRef IccServerGroupServerInfoList As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupServerInfoList
										 ) As Boolean
			' Cleared first, so a True result always leaves no error text behind.
			strErrorResource = ""

			' 入力チェック
			If Validater.Execute(objAuthICCServerGroupInfo, IccServerGroupServerInfoList) = False Then
				' Field problems found by Validater.Execute, which also receives the group's
				' server list, are reported before any cross-group rule. A group with both a bad
				' field and a duplicate name therefore reports only the field error.
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			End If

			' サーバーグループ名重複判定
			If IsDuplicateServerGroupName(objAuthICCServerGroupInfo, intListIndex, IccServerGroupInfoList) Then
				' 重複
				objAuthICCServerGroupInfo.EditFlag = CType(6, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
				' A duplicate name sets edit flag 6 on the passed object itself, and records the
				' name field as the failing item in Validater.
				strErrorResource = "ValidateError_ServerGroupNameDuplicated"
				Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO.ServerGroupName
				Return False
			ElseIf objAuthICCServerGroupInfo.ServerSelect1 Is Nothing Or String.Empty.Equals(objAuthICCServerGroupInfo.ServerSelect1) = True Then
				' An empty or missing ServerSelect1 fails without changing EditFlag; the key is
				' built from the NOERR status, and ServerSelect1 is recorded as the failing item.
				' Or evaluates both sides, but String.Empty.Equals(Nothing) is False, so a Nothing
				' value does not throw here.
				strErrorResource = CValidateError.ToResource(CType(Constant.Fixed.ERR_STATUS.NOERR, Constant.Fixed.ERR_STATUS), "")
				Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO.ServerSelect1
				Return False
			ElseIf objAuthICCServerGroupInfo.ServerSelect1.Equals(objAuthICCServerGroupInfo.ServerSelect2) = True Then
				' 重複
				objAuthICCServerGroupInfo.EditFlag = CType(6, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
				' Choosing the same server twice, e.g. ServerSelect1 "2" and ServerSelect2 "2",
				' also sets flag 6. The comparison is exact string equality, and ServerSelect2 is
				' recorded as the failing item.
				strErrorResource = "ValidateError_BothServerSelectionDuplicated"
				Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO.ServerSelect2
				Return False
			ElseIf Not strErrorResource = "" Then
				Return False
			End If
			Return True
		End Function
		''' <summary>サーバーグループ重複チェック</summary>
		''' <param name="objIccServerGroupInfo">チェック値</param>
		''' <param name="intListIndex">登録するIndex</param>
		''' <param name="objIccServerGroupInfoList">サーバーグループリスト</param>
		''' <returns>True:重複 False:重複しない</returns>
		''' <remarks></remarks>
		Public Shared Function IsDuplicateServerGroupName(ByVal objIccServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo, _
									   ByVal intListIndex As Integer, _
									   ByVal objIccServerGroupInfoList As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfoList) As Boolean
			Dim bolCheck As Boolean = False
			Dim intLoopCount As Integer
			With objIccServerGroupInfoList
				' Every entry is compared except the one at intListIndex, the item's own slot. If
				' intListIndex matches no slot and the item is in the list, it meets itself and is
				' reported as a duplicate.
				For intLoopCount = 0 To .Count - 1 Step 1
					Dim objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo = .Item(intLoopCount)

					If intLoopCount <> intListIndex Then
						' Blank names in other entries are ignored, so unnamed groups never clash
						' with each other. Example: names A, blank and B, checking slot 2 renamed
						' to A, stops at slot 0 and returns True.
						If objServerGroupInfo.ServerGroupName <> "" Then
							' The = operator follows Option Compare, which is Binary unless set
							' otherwise, so the match is case-sensitive.
							If objServerGroupInfo.ServerGroupName = objIccServerGroupInfo.ServerGroupName Then
								bolCheck = True
								Exit For
							End If
						End If
					End If
					objServerGroupInfo = Nothing
				Next
			End With

			Return bolCheck
		End Function

#End Region

	End Class
End Namespace
