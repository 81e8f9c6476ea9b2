' Supplies the list-view columns, authentication-method combo lists and input checks for the
' authentication server entries of a device's server-group settings. The method lists are built
' fresh on each call and leave out certain methods in FIPS mode. Validator checks one entry
' through Validater.Execute and returns any error as a resource key. AllValidator runs Validator
' over each entry marked IsEntry and records a failure in that entry's EditFlag rather than
' returning it.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility
	''' <summary>管理情報のLDAP情報の変換を行うためのクラスです。</summary>
	''' <remarks></remarks>
	Public Class CAuthServerSetting

		''' <summary>ステータス交互でセットします。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_EDIT_MODE As Integer = 0

		''' <summary>項目の交互でセットされる値です。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_NUMBER As Integer = 1

		''' <summary>名前の交互でセットされる値です。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_NAME As Integer = 2

		''' <summary>サーバータイプの交互でセットされる値です。</summary>
		''' <remarks></remarks>
		Public Const SUBITEM_SERVER_TYPE As Integer = 3

#Region "オブジェクトメソッド"

		''' <summary>LDAP-SSL情報の編集状態を取得します。</summary>
		''' <param name="objServerGroupSetting"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsEdited(ByVal objServerGroupSetting As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
			' Reads the state of the whole server list, not of one entry.
			Return objServerGroupSetting.AuthenticationServerInfoList.IsEdited
		End Function

		''' <summary>データのエラー状態を取得します。</summary>
		''' <param name="objServerGroupSetting"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsError(ByVal objServerGroupSetting As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
			Return objServerGroupSetting.AuthenticationServerInfoList.IsError
		End Function

		''' <summary>LDAP-SSL情報リストへ追加するメタデータを作成します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateListColumns() As CListView.CListColumnCollection
			Dim objListColumnCollection As New CListView.CListColumnCollection

			' Only three columns are created, keyed by their SUBITEM_ constants rather than by
			' position: the server-type column is third yet uses key 3. The number column is
			' centred, unlike the right-aligned number column of the ICC group list.
			objListColumnCollection.Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			objListColumnCollection.Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
			objListColumnCollection.Add(New CListView.CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType", "", ""), -2, HorizontalAlignment.Left, True))

			Return objListColumnCollection
		End Function

		''' <summary>LDAP-SSL情報リストへ列を追加します。</summary>
		''' <param name="objListColumnCollection">列リスト</param>
		''' <param name="lstView">操作対象リスト</param>
		''' <remarks></remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
			With lstView
				' Clear drops items and columns alike, so this must run before rows are filled.
				.Clear()
				Dim objListColumn As CListView.CListColumn
				For Each objListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

		''' <summary>LDAP-SSL情報の認証方式リスト一覧をコンボボックス取得形式で返します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetLdapAuthenticationItemList(ByVal IsFipsMode As Boolean) As ArrayList
			Dim AuthenticationItemList As New ArrayList

			With AuthenticationItemList
				' Simple is always offered. In FIPS mode Sasl is left out, so the list has one
				' item instead of two.
				.Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
				If IsFipsMode = False Then
					.Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
				End If
			End With

			Return AuthenticationItemList

		End Function

		''' <summary>認証サーバー情報の認証方式リスト一覧をコンボボックス取得形式で返します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetIccAuthenticationItemList(ByVal IsFipsMode As Boolean) As ArrayList
			Dim AuthenticationItemList As New ArrayList

			With AuthenticationItemList
				' Without FIPS the order is Simple, DigestMd5, GssSpnego, Ntlmv1, Ntlmv2, five
				' items; with FIPS only Simple and GssSpnego remain. DigestMd5 reuses the Sasl
				' label resource, so it shows the same text as Sasl does in the LDAP list.
				.Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
				If IsFipsMode = False Then
					.Add(New CComboBoxListItem("DigestMd5", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
				End If
				.Add(New CComboBoxListItem("GssSpnego", CResource.GetResource("AuthenticationMethod_ActiveDirectory", "", "")))
				If IsFipsMode = False Then
					.Add(New CComboBoxListItem("Ntlmv1", CResource.GetResource("AuthenticationMethod_Ntlmv1", "", "")))
					.Add(New CComboBoxListItem("Ntlmv2", CResource.GetResource("AuthenticationMethod_Ntlmv2", "", "")))
				End If
			End With

			Return AuthenticationItemList

		End Function
		''' <summary>認証サーバー情報の認証方式リスト一覧をコンボボックス取得形式で返します。</summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetSimpleAuthenticationItemList(ByVal IsFipsMode As Boolean) As ArrayList
			Dim AuthenticationItemList As New ArrayList

			With AuthenticationItemList
				' Builds exactly the same items, in the same order and under the same FIPS rule,
				' as GetIccAuthenticationItemList, so a change to one list does not carry over to
				' the other.
				.Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
				If IsFipsMode = False Then
					.Add(New CComboBoxListItem("DigestMd5", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
				End If
				.Add(New CComboBoxListItem("GssSpnego", CResource.GetResource("AuthenticationMethod_ActiveDirectory", "", "")))
				If IsFipsMode = False Then
					.Add(New CComboBoxListItem("Ntlmv1", CResource.GetResource("AuthenticationMethod_Ntlmv1", "", "")))
					.Add(New CComboBoxListItem("Ntlmv2", CResource.GetResource("AuthenticationMethod_Ntlmv2", "", "")))
				End If
			End With

			Return AuthenticationItemList

		End Function
#End Region

#Region "コントロールチェックメソッド"

		''' <summary>入力値チェック処理を実施します。</summary>
		''' <param name="objAuthenticationServerInfo">対象アイテム(全体検査用)</param>
		''' <param name="intListIndex">対象アイテムのリストインデックス(全体検査用)</param>
		''' <param name="objAuthenticationServerInfoList">対象アイテムインデックス(全体検査用)</param>
		''' <param name="strErrorResource">エラー内容</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Validator(ByVal objAuthenticationServerInfo As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo,
										 ByVal intListIndex As Integer,
										 ByVal objAuthenticationServerInfoList As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList,
										 ByRef strErrorResource As String) As Boolean
			strErrorResource = ""

			' 入力チェック
			If Validater.Execute(objAuthenticationServerInfo) = False Then
				' Only the generic field check runs here. The error status and format value read
				' from Validater after Execute become the resource key, and on success
				' strErrorResource stays empty.
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			ElseIf strErrorResource = "" Then
				Return True
			End If
			Return False
		End Function

		''' <summary>全検査処理を実施します。</summary>
		''' <param name="objAuthenticationServerInfoList">検査対象</param>
		''' <remarks></remarks>
		Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList)
			Dim strError As String = ""
			' LDAP-SSL情報
			Dim intListIndex As Integer = 0
			With objAuthenticationServerInfoList
				' Entries whose IsEntry is False are skipped. A failing entry gets edit flag 5,
				' while a passing entry keeps its current flag, so a flag set by an earlier run is
				' not cleared here. strError is overwritten on each call and its text is not kept.
				For intListIndex = 0 To .Count - 1 Step 1
					'データありの場合
					If .Item(intListIndex).IsEntry = True Then
						'入力チェック
						If Validator(.Item(intListIndex), intListIndex, objAuthenticationServerInfoList, strError) = False Then
							' 初期化項目の場合
							.Item(intListIndex).EditFlag = CType(5, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
						End If
					End If
				Next
			End With
		End Sub

#End Region
	End Class
End Namespace
