' Refreshes the status text of the authentication, box and VLAN nodes in a device's settings tree
' by checking each setting area of a CDevice. Each Check routine asks a Utility helper, or the
' setting object itself, whether its data has an error or edits. It writes the node text through
' SetNodeText, with error taking precedence over edited, and sets the matching entry in the shared
' myIsErrorNode or myIsEditedNode arrays. The Update routines run those checks first and then
' derive parent nodes by OR-ing the child flags, so every check must come before the aggregate
' that reads it. Nothing here sets a flag back to False, so a flag set earlier in the same pass
' stays in force.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box

Namespace GUI
Partial Public Class CParameterInfo
#Region " Define "

#End Region

#Region " Declare "

#End Region

#Region " Method(Private) "
	'インデックス変換
    Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType) As Integer
        ' Starts at -1, so a node type that is not in FunctionValueArray returns -1. An empty
        ' array, whose UBound is -1, also returns -1 because the loop never runs. A caller that
        ' uses the result as an index has to handle -1.
        Dim Index As Integer = -1
		For i As Integer = 0 To UBound(FunctionValueArray, 1)
			' This is a linear search, and Exit For keeps the first match. If a node type appeared
			' at positions 2 and 7, the result would be 2.
			If FunctionValueArray(i) = enmFunctionTreeNodeType Then
				Index = i
				Exit For
			End If
		Next i
		Return Index
    End Function

    '機能ノードのテキスト表示の更新 Authentication多機能、AuthenticationVLAN対応
    Private Sub UpdateAuthTree(ByVal objDevice As CDevice)
        ' Every step sits in one Try with an empty Catch. An exception in any check, such as a
        ' Nothing sub-object in the device data, silently skips every step after it. Later nodes
        ' then keep the text they had before this call.
        Try
            With objDevice
                ' Passing False sends this check to index 4. It only sets a flag and writes no
                ' text, so node 4's text comes solely from the aggregate near the end of this
                ' method.
                CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting, False)   ' (4)
                'DENEBCOM-175 Rel5 対応（横長パネル）START
                CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)            ' (5)
                'DENEBCOM-175 Rel5 対応（横長パネル）END
                CheckUserUpdate(.DeviceData.Authentication.UserCollection, False)       ' (6)

                ' Writes both the text and the flags of TreeItem_ExtensionServer_Setting.
                ' IsExtensionServerSettingError later rereads that error flag, so an error found
                ' here survives the aggregate.
                CheckExtensionServerUpdate(.DeviceData.Authentication.AuthSetting)      'IC認証情報/拡張認証情報の更新
                ' This must run before the ExtensionServer aggregate below, because
                ' IsExtensionServerSettingError and IsExtensionServerSettingEdited read
                ' TreeItem_JobExecution's flags set here.
                CheckJobExecutionUpdate(.DeviceData.Authentication.AuthSetting)         'ジョブ実行実績の更新

                'DENEBCOM-249 Rel5 2016/07 対応(ID&P機能拡張)Start
                CheckCardInformationWriteSetting(.DeviceData.Authentication.AuthSetting)
                'DENEBCOM-249 Rel5 対応(ID&P機能拡張)End

                '認証サーバーグループのノード表示を更新
                CheckServerGroupInfo(.DeviceData.Authentication.AuthSetting)

                'DENEBCOM-261 Rel6.1 START 
                'Rel5.1機能default設定にてサーバーグループ（ICCカードCAP/LDAP簡易CAP）のNode表示を更新
                CheckICCServerGroupInfoList(.DeviceData.Authentication.AuthSetting)     'ICCカードCAPグループ
                ' Each ServerGroupSetting list is checked separately. Each writes its own node and
                ' flag, and all of these flags are read by both the server aggregate and the node
                ' 4 aggregate.
                CheckICCServerGroupServerInfoList(.DeviceData.Authentication.AuthSetting) 'ICCカードCAPサーバー
                CheckSimpleServerGroupInfoList(.DeviceData.Authentication.AuthSetting) 'LDAP簡易CAPサーバーグループ
                CheckSimpleServerGroupServerInfoList(.DeviceData.Authentication.AuthSetting)    'LDAP簡易CAPサーバー
                'DENEBCOM-261 Rel6.1 END
                CheckStrengthenAuthUpdate(.DeviceData.Authentication.AuthSetting)

                CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.ServerGroupSetting) '認証サーバー設定

                ' TreeItem_AuthModeServerSetting is written here as a child and again below as the
                ' parent of the server aggregate, so the aggregate's text is what stays visible.
                CheckAuthServerDetailSettingUpdate(.DeviceData.Authentication.AuthSetting) ' 認証サーバー設定情報

                ' Reads from DeviceAdminSetting rather than Authentication, yet its flag at
                ' TreeItem_ProhibitionSetting still counts toward node 4 through
                ' IsAuthSettingError.
                CheckProhibitionSettingUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel)

                ' Box data feeds only TreeItem_BoxInfo, which gets its own aggregate step and is
                ' not part of node 4.
                CheckBoxInfoUpdate(.DeviceData.DeviceBox.UserBoxList)

                ' LDAP認証設定
                ' 設定されていない場合で、エラーだった場合のタイトル、ノード変更発生を防ぐ
                If myFDeviceView IsNot Nothing Then
                    ' When the view is Nothing or has no LDAP node, this check is skipped and
                    ' TreeItem_AuthLdapServerSetting keeps whatever flag it already had. The
                    ' LDAP/IC aggregate below can still set that flag.
                    If myFDeviceView.ExistsAuthLdapSetingNode Then
                        CheckAuthLdapServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthDataSearch)
                    End If
                End If

                ' かんたんログイン
                ' 設定されていない場合で、エラーだった場合のタイトル、ノード変更発生を防ぐ
                If myFDeviceView IsNot Nothing Then
                    ' Same guard: without that node, TreeItem_PrintEasyAuthentication is neither
                    ' rewritten nor flagged in this pass, so it contributes only an earlier flag
                    ' to the aggregates.
                    If myFDeviceView.ExsitPrintEasySettingNode Then
                        CheckPrintEasyAuthenticationUpdate(.DeviceData.Authentication.AuthSetting.PrintEasyAuthentication)
                    End If
                End If
                ' 一時認証項目
                CheckAuthExServerSettingUpdateDetail(.DeviceData.Authentication.AuthSetting)
                ' IC認証情報/拡張認証情報
                CheckAuthExServerSettingUpdateDownLimit(.DeviceData.Authentication.AuthSetting)
            End With

            ' 認証設定のどこか一つにエラーが存在する場合はエラーとする。
            If IsExtensionServerSettingError() Then
                ' This overwrites the text that CheckExtensionServerUpdate wrote; its edited check
                ' uses only the JobExecution flags. Setting flag 89 here is what carries a JobExecution
                ' error or edit up into IsAuthSettingError, so this block must run before the node
                ' 4 aggregate.
                SetNodeText(NodeType.OnError, TreeItem_ExtensionServer_Setting)
                myIsErrorNode(TreeItem_ExtensionServer_Setting) = True

            ElseIf IsExtensionServerSettingEdited() Then	' エラーが無く、編集中のノードが存在する場合は編集中とする
                ' Only the JobExecution edited flag is consulted. If CheckExtensionServerUpdate
                ' found edits but JobExecution is clean, this node falls through to Normal text
                ' while its own edited flag stays True for node 4.
                SetNodeText(NodeType.Edited, TreeItem_ExtensionServer_Setting)
                myIsEditedNode(TreeItem_ExtensionServer_Setting) = True
            Else
                ' 上記以外は通常ステータスで表示する
                SetNodeText(NodeType.Normal, TreeItem_ExtensionServer_Setting)
            End If
            'LDAP/IC カードCAP連携 
            If IsLdapIcServerError() Then
                ' Setting this flag carries errors from TreeItem_LdapICAlternateExternalServer and
                ' TreeItem_AuthLdapCardInformationWriteSetting into the AuthLdapServerSetting
                ' entry. For example, a card-write error alone now also marks the LDAP setting
                ' entry, which IsServerSettingError and IsAuthSettingError both read.
                SetNodeText(NodeType.OnError, TreeItem_AuthLdapServerSetting)
                myIsErrorNode(TreeItem_AuthLdapServerSetting) = True

            ElseIf IsLdapIcServerEdited() Then	' エラーが無く、編集中のノードが存在する場合は編集中とする
                ' Likewise for edits. This block has to stay ahead of the server and node 4
                ' aggregates, which read the flags it sets.
                SetNodeText(NodeType.Edited, TreeItem_AuthLdapServerSetting)
                myIsEditedNode(TreeItem_AuthLdapServerSetting) = True
            Else
                ' 上記以外は通常ステータスで表示する
                SetNodeText(NodeType.Normal, TreeItem_AuthLdapServerSetting)
            End If

            ' 認証設定のどこか一つにエラーが存在する場合はエラーとする。
            If IsServerSettingError() Then
                ' No flag is set here because every index IsServerSettingError reads is also read
                ' by IsAuthSettingError, so node 4 already reflects the same children.
                SetNodeText(NodeType.OnError, TreeItem_AuthModeServerSetting)
            ElseIf IsServerSettingEdited() Then	' エラーが無く、編集中のノードが存在する場合は編集中とする
                SetNodeText(NodeType.Edited, TreeItem_AuthModeServerSetting)
            Else
                ' 上記以外は通常ステータスで表示する
                SetNodeText(NodeType.Normal, TreeItem_AuthModeServerSetting)
            End If

            ' 認証設定のどこか一つにエラーが存在する場合はエラーとする。
            If IsAuthSettingError() Then
                ' One error flag among the children, say only TreeItem_StrengthenAuthSetting,
                ' turns node 4 to OnError even if all the others are merely edited. Edited shows
                ' only when no child has an error.
                SetNodeText(NodeType.OnError, 4)
            ElseIf IsAuthSettingEdited() Then	' エラーが無く、編集中のノードが存在する場合は編集中とする
                SetNodeText(NodeType.Edited, 4)
            Else
                ' 上記以外は通常ステータスで表示する
                SetNodeText(NodeType.Normal, 4)
            End If
            ' ボックスのどこか一つにエラーが存在する場合はエラーとする。
            If IsBoxInfoError() Then
                ' IsBoxInfoError reads only TreeItem_BoxInfo's own flag, so this normally repeats
                ' the text CheckBoxInfoUpdate just wrote, unless that flag was already True before
                ' this pass.
                SetNodeText(NodeType.OnError, TreeItem_BoxInfo)
                ' エラーが無く、編集中のノードが存在する場合は編集中とする
            ElseIf IsBoxInfoEdited() Then
                SetNodeText(NodeType.Edited, TreeItem_BoxInfo)
            Else
                ' 上記以外は通常ステータスで表示する
                SetNodeText(NodeType.Normal, TreeItem_BoxInfo)
            End If
        Catch ex As Exception

        End Try
    End Sub

    '機能ノードのテキスト表示の更新 Authentication多機能、AuthenticationVLAN対応
    Private Sub UpdateAuthTreeVLAN(ByVal objDevice As CDevice)
        ' Same empty-catch pattern as UpdateAuthTree: a failure in the first check skips both the
        ' user check and the parent's text.
        Try
            With objDevice
                ' True routes both checks to TreeItem_AuthInformationVLAN and
                ' TreeItem_UserSettingVLAN, leaving indices 4 and 6 untouched.
                CheckAuthSettingUpdate(.DeviceDataVLAN.Authentication.AuthSetting, True) ' (4)
                CheckUserUpdate(.DeviceDataVLAN.Authentication.UserCollection, True) ' (10)
            End With

            ' VLANのどこか一つにエラーが存在する場合は親ノードをエラーにする
            If IsAuthSettingVLANError() Then
                ' TreeItem_AuthInformationVLAN is both the flag target of CheckAuthSettingUpdate
                ' and this parent node. Its text is written only here, because that check sets no
                ' text.
                SetNodeText(NodeType.OnError, TreeItem_AuthInformationVLAN)
            ElseIf IsAuthSettingVLANEdited() Then	' エラーが無く、編集中のノードが存在する場合は親ノードも編集中とする
                SetNodeText(NodeType.Edited, TreeItem_AuthInformationVLAN)
            Else
                ' 上記以外は通常ステータスで表示する
                SetNodeText(NodeType.Normal, TreeItem_AuthInformationVLAN)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateAddressTreeVLAN(ByVal objDevice As CDevice)
        ' The aggregate reads TreeItem_AddressSettingVLAN, TreeItem_GroupSettingVLAN and
        ' TreeItem_ProgramKeySettingVLAN. The three checks called with True have to set flags at
        ' those indices for the parent to reflect them.
        Try
            With objDevice
                CheckAbbrUpdate(.DeviceDataVLAN.Address.AbbrCollection, True)
                CheckGroupAbbrUpdate(.DeviceDataVLAN.Address.GroupAbbrCollection, True)
                CheckProgramKeyUpdate(.DeviceDataVLAN.Address.ProgramKeyCollection, True)
            End With

            ' VLANのどこか一つにエラーが存在する場合は親ノードをエラーにする
            If IsAddressSettingVLANError() Then
                SetNodeText(NodeType.OnError, TreeItem_AddressInfoVLAN)
            ElseIf IsAddressSettingVLANEdited() Then	' エラーが無く、編集中のノードが存在する場合は親ノードも編集中とする
                SetNodeText(NodeType.Edited, TreeItem_AddressInfoVLAN)
            Else
                ' 上記以外は通常ステータスで表示する
                SetNodeText(NodeType.Normal, TreeItem_AddressInfoVLAN)
            End If
        Catch ex As Exception

        End Try
    End Sub

    '配下のノードに一つでもエラーノードが存在すればエラーと判断する
    Private Function IsAuthSettingError() As Boolean
        ' Short-circuit OR over index 4 and the authentication children. TreeItem_JobExecution and
        ' TreeItem_LdapICAlternateExternalServer are not listed. They reach this result only
        ' through the parent flags that the ExtensionServer and LDAP/IC blocks in UpdateAuthTree
        ' set.
        Return myIsErrorNode(4) OrElse
               myIsErrorNode(TreeItem_AuthModeServer) OrElse
               myIsErrorNode(TreeItem_AuthModeServerSetting) OrElse
               myIsErrorNode(5) OrElse
               myIsErrorNode(6) OrElse
               myIsErrorNode(TreeItem_AuthLdapServerSetting) OrElse
               myIsErrorNode(TreeItem_PrintEasyAuthentication) OrElse
                myIsErrorNode(TreeItem_ProhibitionSetting) OrElse
        myIsErrorNode(TreeItem_ExtensionServer_Setting) OrElse
        myIsErrorNode(TreeItem_AlternateExternalServer) OrElse
        myIsErrorNode(TreeItem_StrengthenAuthSetting) OrElse
        myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
        myIsErrorNode(TreeItem_ICCServerGroupInfoList) OrElse
        myIsErrorNode(TreeItem_ICCServerGroupServerInfoList) OrElse
       myIsErrorNode(TreeItem_ServerGroupInfo) OrElse
       myIsErrorNode(TreeItem_SimpleServerGroupInfoList) OrElse
       myIsErrorNode(TreeItem_SimpleServerGroupServerInfoList)
    End Function
    '配下のノードに一つでも変更済みノードが存在すれば変更済みと判断する
    Private Function IsAuthSettingEdited() As Boolean
		' Mirrors IsAuthSettingError over the edited array. A child added to one list needs the
		' same entry in the other, or its error and edited states would feed node 4 differently.
		Return myIsEditedNode(4) OrElse
		myIsEditedNode(TreeItem_AuthModeServer) OrElse
		myIsEditedNode(TreeItem_AuthModeServerSetting) OrElse
        myIsEditedNode(5) OrElse
        myIsEditedNode(6) OrElse
        myIsEditedNode(TreeItem_AuthLdapServerSetting) OrElse
        myIsEditedNode(TreeItem_PrintEasyAuthentication) OrElse
                myIsEditedNode(TreeItem_ProhibitionSetting) OrElse
        myIsEditedNode(TreeItem_ExtensionServer_Setting) OrElse
        myIsEditedNode(TreeItem_AlternateExternalServer) OrElse
        myIsEditedNode(TreeItem_StrengthenAuthSetting) OrElse
        myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
        myIsEditedNode(TreeItem_ICCServerGroupInfoList) OrElse
        myIsEditedNode(TreeItem_ICCServerGroupServerInfoList) OrElse
        myIsEditedNode(TreeItem_ServerGroupInfo) OrElse
        myIsEditedNode(TreeItem_SimpleServerGroupInfoList) OrElse
        myIsEditedNode(TreeItem_SimpleServerGroupServerInfoList)
    End Function

    '配下のノードに一つでもエラーノードが存在すればエラーと判断する
    Private Function IsAuthSettingVLANError() As Boolean
        ' Includes TreeItem_AuthInformationVLAN itself, whose flag CheckAuthSettingUpdate sets
        ' when bIsVLAN is True.
        Return myIsErrorNode(TreeItem_AuthInformationVLAN) OrElse
               myIsErrorNode(TreeItem_UserSettingVLAN)
    End Function
    '配下のノードに一つでも変更済みノードが存在すれば変更済みと判断する
    Private Function IsAuthSettingVLANEdited() As Boolean
        Return myIsEditedNode(TreeItem_AuthInformationVLAN) OrElse
               myIsEditedNode(TreeItem_UserSettingVLAN)
    End Function

    Private Function IsAddressSettingVLANError() As Boolean
        ' Reads only the three VLAN address indices. Nothing in this file sets them, so their
        ' flags come from the address checks called in UpdateAddressTreeVLAN.
        Return myIsErrorNode(TreeItem_AddressSettingVLAN) OrElse
                myIsErrorNode(TreeItem_GroupSettingVLAN) OrElse
                myIsErrorNode(TreeItem_ProgramKeySettingVLAN)
    End Function
    Private Function IsAddressSettingVLANEdited() As Boolean
        Return myIsEditedNode(TreeItem_AddressSettingVLAN) OrElse
                myIsEditedNode(TreeItem_GroupSettingVLAN) OrElse
                myIsEditedNode(TreeItem_ProgramKeySettingVLAN)
    End Function

    '配下のノードに一つでもエラーノードが存在すればエラーと判断する
    Private Function IsServerSettingError() As Boolean
        ' Same children as IsAuthSettingError minus index 4, 5, 6, TreeItem_ProhibitionSetting and
        ' TreeItem_ExtensionServer_Setting. Server-related errors therefore mark this node, while
        ' node 4 sees these plus the rest.
        Return myIsErrorNode(TreeItem_AuthModeServer) OrElse
			myIsErrorNode(TreeItem_AuthModeServerSetting) OrElse
			myIsErrorNode(TreeItem_AuthLdapServerSetting) OrElse
                myIsErrorNode(TreeItem_PrintEasyAuthentication) OrElse
        myIsErrorNode(TreeItem_AlternateExternalServer) OrElse
		myIsErrorNode(TreeItem_StrengthenAuthSetting) OrElse
		myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
        myIsErrorNode(TreeItem_ICCServerGroupInfoList) OrElse                    'DENEBCOM-261 Rel6.1 
		myIsErrorNode(TreeItem_ICCServerGroupServerInfoList) OrElse              'DENEBCOM-261 Rel6.1 
		myIsErrorNode(TreeItem_ServerGroupInfo) OrElse
		myIsErrorNode(TreeItem_SimpleServerGroupInfoList) OrElse             'DENEBCOM-261 Rel6.1 
        myIsErrorNode(TreeItem_SimpleServerGroupServerInfoList)                  'DENEBCOM-261 Rel6.1 
	End Function
	'配下のノードに一つでも変更済みノードが存在すれば変更済みと判断する
	Private Function IsServerSettingEdited() As Boolean
        ' Names the same twelve indices as IsServerSettingError. Keep the two lists in step when a
        ' server child is added.
        Return myIsEditedNode(TreeItem_AuthModeServer) OrElse
			myIsEditedNode(TreeItem_AuthModeServerSetting) OrElse
			myIsEditedNode(TreeItem_AuthLdapServerSetting) OrElse
                myIsEditedNode(TreeItem_PrintEasyAuthentication) OrElse
        myIsEditedNode(TreeItem_AlternateExternalServer) OrElse
		myIsEditedNode(TreeItem_StrengthenAuthSetting) OrElse
		myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
        myIsEditedNode(TreeItem_ICCServerGroupInfoList) OrElse                   'DENEBCOM-261 Rel6.1 
			myIsEditedNode(TreeItem_ICCServerGroupServerInfoList) OrElse             'DENEBCOM-261 Rel6.1 
			myIsEditedNode(TreeItem_ServerGroupInfo) OrElse
			myIsEditedNode(TreeItem_SimpleServerGroupInfoList) OrElse                'DENEBCOM-261 Rel6.1 
		myIsEditedNode(TreeItem_SimpleServerGroupServerInfoList)                 'DENEBCOM-261 Rel6.1
	End Function

    '配下のノードに一つでも変更済みノードが存在すれば変更済みと判断する
    Private Function IsExtensionServerSettingEdited() As Boolean
        ' Unlike the error check below, this reads only TreeItem_JobExecution and not the node's
        ' own edited flag.
        Return myIsEditedNode(TreeItem_JobExecution)
    End Function

    '配下のノードに一つでもエラーノードが存在すればエラーと判断する
    Private Function IsExtensionServerSettingError() As Boolean
        ' Includes the node's own flag, so an error found by CheckExtensionServerUpdate stays an
        ' error after the aggregate rewrites the text.
        Return myIsErrorNode(TreeItem_JobExecution) OrElse myIsErrorNode(TreeItem_ExtensionServer_Setting)
    End Function
#End Region


#Region " Method(Private) "

    '認証機能(自装置)ノードのテキスト表示の更新 Authentication多機能、AuthenticationVLAN対応
    '(認証（自装置）認証情報)
    Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As CAuthSetting, ByVal bIsVLAN As Boolean)
        Dim Index As Integer

        'index設定
        If bIsVLAN Then
            ' VLAN data is tracked at TreeItem_AuthInformationVLAN and non-VLAN data at index 4.
            ' Each is read by its own parent aggregate.
            Index = TreeItem_AuthInformationVLAN
        Else
            Index = 4
        End If

        'データの状態を確認する。
        If Utility.CAuthSetting.IsError(objAuthSetting) Then
            ' Sets flags only, with no SetNodeText, so the node's text depends on the caller's
            ' aggregate step. An error leaves the edited flag untouched, and an edit is recorded
            ' only when there is no error.
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthSetting.IsEdited(objAuthSetting) Then
            myIsEditedNode(Index) = True
        End If
    End Sub
    '(自装置アカウントトラック)
    Private Sub CheckTrackUpdate(ByVal objTrackCollection As CTrackInfoCollection)
        Dim Index As Integer

        ' index設定
        Index = 5

        'データの状態を確認する。
        If Utility.CTrack.IsError(objTrackCollection) Then
            ' ツリーノードのテキストを更新する
            SetNodeText(NodeType.OnError, Index)
            ' Unlike CheckAuthSettingUpdate, this writes its own text immediately, then flags
            ' index 5 for the node 4 aggregate.
            myIsErrorNode(Index) = True
        ElseIf Utility.CTrack.IsEdited(objTrackCollection) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            ' ツリーノードを通常表示にする
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub
    '(自装置ユーザー情報)
    Private Sub CheckUserUpdate(ByVal objUserCollection As CUserInfoCollection, ByVal bIsVLAN As Boolean)
        Dim Index As Integer

        'index設定
        If bIsVLAN Then
            ' TreeItem_UserSettingVLAN for VLAN data, index 6 otherwise. UpdateAuthTreeVLAN and
            ' UpdateAuthTree respectively read the flag in their parent aggregates.
            Index = TreeItem_UserSettingVLAN
        Else
            Index = 6
        End If

        If Utility.CUser.IsError(objUserCollection) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CUser.IsEdited(objUserCollection) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    'IC認証情報/拡張認証情報の更新
    Private Sub CheckExtensionServerUpdate(ByVal objAuthSetting As CAuthSetting)
        Dim Index As Integer

        'index設定
        Index = TreeItem_ExtensionServer_Setting

        'データの状態を確認する。
        If Utility.CAuthSetting.IsExtensionServerError(objAuthSetting) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthSetting.IsExtensionServerEdited(objAuthSetting) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If

    End Sub

    'ジョブ実行実績の更新
    Private Sub CheckJobExecutionUpdate(ByVal objAuthSetting As CAuthSetting)
        Dim Index As Integer

        'index設定
        Index = TreeItem_JobExecution

        'データの状態を確認する。
        If Utility.CAuthSetting.IsJobExecutionError(objAuthSetting) Then
            SetNodeText(NodeType.OnError, Index)
            ' TreeItem_JobExecution is not in IsAuthSettingError. Its flags reach node 4 only
            ' through the TreeItem_ExtensionServer_Setting flags set in UpdateAuthTree.
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthSetting.IsJobExecutionEdited(objAuthSetting) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If

    End Sub

    ' 手動認証強化の更新
    Private Sub CheckStrengthenAuthUpdate(ByVal objAuthSetting As CAuthSetting)
        ' Asks the StrengthenAuthSetting object itself rather than a Utility helper. If that
        ' property is Nothing, the call throws and UpdateAuthTree's Catch skips every later check.
        Dim Index = TreeItem_StrengthenAuthSetting
        'データの状態を確認する。
        If objAuthSetting.StrengthenAuthSetting.IsError() Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf objAuthSetting.StrengthenAuthSetting.IsEdited() Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    'DENEBCOM-249 Rel5 対応(ID&P機能拡張)Start
    Private Sub CheckCardInformationWriteSetting(ByVal objAuthSetting As CAuthSetting)
        ' Reads CardInformationWriteSetting under AuthDataSearch even when the view has no LDAP
        ' node, because this call is not behind the guard in UpdateAuthTree.
        Dim Index = TreeItem_AuthLdapCardInformationWriteSetting

        'データの状態を確認する。
        If objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsError() Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsEdited() Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub
    'DENEBCOM-249 Rel5 対応(ID&P機能拡張)End

    Private Sub CheckICCServerGroupInfoList(ByVal objAuthSetting As CAuthSetting)
        ' A Nothing IccServerGroupInfoList throws here, and the caller then skips the remaining
        ' server-group, server and box checks.
        Dim Index = TreeItem_ICCServerGroupInfoList

        'データの状態を確認する。
        If objAuthSetting.ServerGroupSetting.IccServerGroupInfoList.IsError() Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf objAuthSetting.ServerGroupSetting.IccServerGroupInfoList.IsEdited() Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    ''' <summary>
    ''' Its flag feeds both the server aggregate and node 4, the same as the group list above.
    ''' </summary>
    Private Sub CheckICCServerGroupServerInfoList(ByVal objAuthSetting As CAuthSetting)
        Dim Index = TreeItem_ICCServerGroupServerInfoList

        'データの状態を確認する。
        If objAuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.IsError() Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf objAuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.IsEdited() Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    ''' <summary>
    ''' Simple server groups follow the same pattern as the ICC lists, with
    ''' TreeItem_SimpleServerGroupInfoList as the target.
    ''' </summary>
    Private Sub CheckSimpleServerGroupInfoList(ByVal objAuthSetting As CAuthSetting)
        Dim Index = TreeItem_SimpleServerGroupInfoList

        'データの状態を確認する。
        If objAuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.IsError() Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf objAuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.IsEdited() Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub
    ''' <summary>
    ''' Last of the four list checks; UpdateAuthTree calls CheckStrengthenAuthUpdate after it.
    ''' </summary>
    Private Sub CheckSimpleServerGroupServerInfoList(ByVal objAuthSetting As CAuthSetting)
        Dim Index = TreeItem_SimpleServerGroupServerInfoList

        'データの状態を確認する。
        If objAuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.IsError() Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf objAuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.IsEdited() Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    '認証サーバーグループ情報
    Private Sub CheckServerGroupInfo(ByVal objAuthSetting As CAuthSetting)
        ' UpdateAuthTree calls this before the four list checks. A Nothing ServerGroupSetting
        ' therefore throws here first and skips them all.
        Dim Index = TreeItem_ServerGroupInfo

        'データの状態を確認する。
        If objAuthSetting.ServerGroupSetting.ServerGroupInfoList.IsError() Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf objAuthSetting.ServerGroupSetting.ServerGroupInfoList.IsEdited() Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    ''' <summary>
    ''' Public, unlike the other aggregates, and reads flags only, so it reflects whatever the last
    ''' check pass left in the arrays. No routine in this file sets
    ''' TreeItem_LdapICAlternateExternalServer, so that flag comes from elsewhere in the class.
    ''' </summary>
    Public Function IsLdapIcServerError() As Boolean
        Return myIsErrorNode(TreeItem_LdapICAlternateExternalServer) OrElse
                myIsErrorNode(TreeItem_AuthLdapServerSetting) OrElse
                 myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting)
    End Function
    Public Function IsLdapIcServerEdited() As Boolean
        Return myIsEditedNode(TreeItem_LdapICAlternateExternalServer) OrElse
            myIsEditedNode(TreeItem_AuthLdapServerSetting) OrElse
            myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting)

    End Function
    '認証サーバーグループ
    Private Sub CheckAuthServerSettingUpdate(ByVal objServerGroupSetting As CServerGroupSetting)
        Dim Index As Integer

        'index設定
        Index = TreeItem_AuthModeServer

        ' Receives ServerGroupSetting, not the whole AuthSetting. Its flag at
        ' TreeItem_AuthModeServer is read by both the server and node 4 aggregates.
        If Utility.CAuthServerSetting.IsError(objServerGroupSetting) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthServerSetting.IsEdited(objServerGroupSetting) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub
    '認証サーバー設定
    Private Sub CheckAuthServerDetailSettingUpdate(ByVal objServerSetting As CAuthSetting)
        Dim Index As Integer

        'index設定
        Index = TreeItem_AuthModeServerSetting

        ' The text written here is later overwritten by the server aggregate in UpdateAuthTree,
        ' which also reads this flag.
        If Utility.CAuthServerDetailSetting.IsError(objServerSetting) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthServerDetailSetting.IsEdited(objServerSetting) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub
    '操作禁止設定
    Private Sub CheckProhibitionSettingUpdate(ByVal objOperationLevel As COperationLevel)
        Dim Index As Integer

        'index設定
        Index = TreeItem_ProhibitionSetting

        ' The result counts toward node 4 but not toward the server aggregate, which does not list
        ' TreeItem_ProhibitionSetting.
        If Utility.CAuthProhibitionSetting.IsError(objOperationLevel) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthProhibitionSetting.IsEdited(objOperationLevel) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    'かんたんログイン
    Private Sub CheckPrintEasyAuthenticationUpdate(ByVal objPrintEasyAuth As CPrintEasyAuthentication)
        Dim Index As Integer

        'index設定
        Index = TreeItem_PrintEasyAuthentication

        ' Runs only when the view reports the easy-login node, per the guard in UpdateAuthTree.
        If Utility.CPrintEasyAuthServerSetting.IsError(objPrintEasyAuth) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CPrintEasyAuthServerSetting.IsEdited(objPrintEasyAuth) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    'LDAP認証設定
    Private Sub CheckAuthLdapServerSettingUpdate(ByVal objAuthDataSearch As CAuthDataSearch)
        Dim Index As Integer

        'index設定
        Index = TreeItem_AuthLdapServerSetting

        ' The LDAP/IC block in UpdateAuthTree may later set this index's flags and replace this
        ' text, even when this check found nothing.
        If Utility.CAuthLdapServerSetting.IsError(objAuthDataSearch) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthLdapServerSetting.IsEdited(objAuthDataSearch) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If

    End Sub

    'ボックス情報設定の更新
    Private Sub CheckBoxInfoUpdate(ByVal objUserBoxList As CUserBoxList)
        Dim Index As Integer

        Index = TreeItem_BoxInfo

        If Utility.CBox.IsError(objUserBoxList) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CBox.IsEdited(objUserBoxList) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    'ボックス情報設定のエラーの判定
    Private Function IsBoxInfoError() As Boolean
        ' Reads the flag alone, so it is True only if CheckBoxInfoUpdate or an earlier step set
        ' it.
        Return myIsErrorNode(TreeItem_BoxInfo)
    End Function
    'ボックス情報設定の編集中の判定
    Private Function IsBoxInfoEdited() As Boolean
        Return myIsEditedNode(TreeItem_BoxInfo)
    End Function


    '機能ノードのテキスト表示の更新
    Private Sub CheckAuthExServerSettingUpdate(ByVal objAuthSetting As CAuthSetting)
        ' Shares the TreeItem_ExtensionServer_Setting index with CheckExtensionServerUpdate but
        ' judges it with the CAuthServerDetailSetting helpers. Those are the same helpers
        ' CheckAuthServerDetailSettingUpdate applies to TreeItem_AuthModeServerSetting.
        Dim Index As Integer

        'index設定
        Index = TreeItem_ExtensionServer_Setting

        'データの状態を確認する。
        If Utility.CAuthServerDetailSetting.IsError(objAuthSetting) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthServerDetailSetting.IsEdited(objAuthSetting) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    '機能ノードのテキスト表示の更新
    Private Sub CheckAuthExServerSettingUpdateDetail(ByVal objAuthSetting As CAuthSetting)
        Dim Index As Integer

        'index設定
        Index = TreeItem_TempAttestation_Setting

        'データの状態を確認する。
        If Utility.CAuthSetting.IsDetailError(objAuthSetting) Then
            SetNodeText(NodeType.OnError, Index)
            ' TreeItem_TempAttestation_Setting is not read by any aggregate in this file, so its
            ' flags affect only this node's own text here.
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthSetting.IsDetailEdited(objAuthSetting) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

    '機能ノードのテキスト表示の更新
    Private Sub CheckAuthExServerSettingUpdateDownLimit(ByVal objAuthSetting As CAuthSetting)
        Dim Index As Integer

        ' TreeItem_ExtensionServer_Down is likewise outside every aggregate in this file, so only
        ' this node's own text reflects its state.
        Index = TreeItem_ExtensionServer_Down

        'データの状態を確認する。
        If Utility.CAuthSetting.IsDownError(objAuthSetting) Then
            SetNodeText(NodeType.OnError, Index)
            myIsErrorNode(Index) = True
        ElseIf Utility.CAuthSetting.IsDownEdited(objAuthSetting) Then
            SetNodeText(NodeType.Edited, Index)
            myIsEditedNode(Index) = True
        Else
            SetNodeText(NodeType.Normal, Index)
        End If
    End Sub

#End Region

End Class
End Namespace
