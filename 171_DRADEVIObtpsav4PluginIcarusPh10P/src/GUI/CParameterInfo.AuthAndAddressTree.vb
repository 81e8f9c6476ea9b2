' Works out whether the authentication and address-book branches of the parameter tree for one
' device hold errors or edits, and sets each node's text to match. UpdateAuthTree and
' UpdateAddressTree first run leaf checks. Each check asks a Utility helper or the data object
' whether its section is in error or edited, sets that node's text, and raises the matching flag
' in the shared myIsErrorNode and myIsEditedNode arrays. Roll-up tests then OR those flags
' together to set the text of parent nodes, so each leaf check must run before any roll-up that
' reads it. In every check and roll-up an error wins over an edit, and this code only ever sets
' flags to True, never back to False.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main

Namespace GUI
    Partial Public Class CParameterInfo
#Region "PBL"
#Region "Member variable"


#End Region

#Region "Method"
        ''' <summary>
        ''' Returns the position of the first element of FunctionValueArray that equals the given
        ''' node type, or -1 when no element matches. The search is linear over the first dimension,
        ''' so a duplicate value yields the lower index; for elements (A, B, B), searching for B
        ''' returns 1.
        ''' </summary>
        Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CIcarusPh10PluginTypes.FunctionTreeNodeType) As Integer
            Dim intIndex As Integer = -1
            For intCount As Integer = 0 To UBound(FunctionValueArray, 1)
                If FunctionValueArray(intCount) = enmFunctionTreeNodeType Then
                    intIndex = intCount
                    Exit For
                End If
            Next
            Return intIndex
        End Function
        ''' <summary>処理結果確認（ユーザ認証）</summary>
        Private Sub UpdateAuthTree(ByVal objDevice As DataObjectV65.CDevice)
            ' Any exception from a check or roll-up is caught and discarded. If, for example, a
            ' nested settings object is Nothing, the member access throws, the remaining steps are
            ' skipped and the tree is left partly updated with nothing reported.
            Try
                ' The leaf checks inside this With block must all run before the roll-ups after
                ' End With, because the roll-ups only read flags that these checks have raised.
                With objDevice
                    '認証設定
                    CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)
                    'カード登録
                    CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)
                    'ユーザー登録
                    CheckUserUpdate(.DeviceData.Authentication.UserCollection)
                    '拡張サーバー
                    CheckExtensionServerUpdate(.DeviceData.Authentication.AuthSetting)
                    ' Job execution state lives only on its own node here; it reaches the
                    ' extension server node, and through that the auth node, via the extension
                    ' server roll-up after End With.
                    CheckJobExecutionUpdate(.DeviceData.Authentication.AuthSetting)
                    ' The card-information write flag is read directly by the auth, server-setting
                    ' and LDAP roll-ups.
                    CheckCardInformationWriteSetting(.DeviceData.Authentication.AuthSetting)
                    ' The alternate external server flag is read directly by both the
                    ' server-setting and the auth tests.
                    CheckAlternateServerUpdate(.DeviceData.Authentication.AuthSetting)
                    ' Neither the server-setting nor the auth tests read the flags from this call
                    ' or the next one; they count only once the LDAP and PrintEasy roll-ups below
                    ' copy them onto TreeItem_AuthLdapServerSetting and
                    ' TreeItem_PrintEasyAuthentication.
                    CheckLdapIcAlternateServerUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckPrintEasyAlternateServerUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckStrengthenAuthUpdate(.DeviceData.Authentication.AuthSetting)
                    '認証サーバー設定
                    CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)
                    '認証サーバー詳細設定
                    CheckAuthServerDetailSettingUpdate(.DeviceData.Authentication.AuthSetting)
                    '制限
                    CheckProhibitionSettingUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel)
                    'ボックス情報
                    CheckBoxInfoUpdate(.DeviceData.DeviceBox.UserBoxList)
                    'Ldap登録
                    If Not myFDeviceView Is Nothing AndAlso myFDeviceView.ExistsAuthLdapSetingNode Then
                        ' Runs only when the view exists and reports an LDAP setting node.
                        ' Otherwise TreeItem_AuthLdapServerSetting keeps whatever flags and text
                        ' it already had, and the LDAP roll-up below still reads them.
                        CheckAuthLdapServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthDataSearch)
                    End If
                    'PrintEasy設定
                    If Not myFDeviceView Is Nothing AndAlso myFDeviceView.ExsitPrintEasySettingNode Then
                        ' Runs only when the view exists and reports a PrintEasy setting node.
                        ' Otherwise TreeItem_PrintEasyAuthentication keeps its earlier flags,
                        ' which the PrintEasy roll-up still reads.
                        CheckPrintEasyAuthenticationUpdate(.DeviceData.Authentication.AuthSetting.PrintEasyAuthentication)
                    End If
                    '拡張サーバー設定
                    CheckAuthExServerSettingUpdateDetail(.DeviceData.Authentication.AuthSetting)
                    CheckAuthExServerSettingUpdateDownLimit(.DeviceData.Authentication.AuthSetting)
                End With

                ' Extension server roll-up: an error on job execution or on the node itself makes
                ' it OnError and raises its error flag, which IsAuthSettingError then sees. Edited
                ' is judged only from job execution. An edited flag raised by
                ' CheckExtensionServerUpdate alone therefore leaves this node Normal, yet it still
                ' makes the auth node Edited through IsAuthSettingEdited.
                If IsExtensionServerSettingError() Then
                    ' Example: when job execution is in error, IsExtensionServerSettingError
                    ' returns True and the flag set on the next line turns the auth node OnError
                    ' as well.
                    SetNodeText(NodeType.OnError, TreeItem_ExtensionServer_Setting)
                    myIsErrorNode(TreeItem_ExtensionServer_Setting) = True
                ElseIf IsExtensionServerSettingEdited() Then
                    SetNodeText(NodeType.Edited, TreeItem_ExtensionServer_Setting)
                    myIsEditedNode(TreeItem_ExtensionServer_Setting) = True
                Else
                    ' The Normal branch only resets the text; any flag raised earlier stays True.
                    SetNodeText(NodeType.Normal, TreeItem_ExtensionServer_Setting)
                End If

                ' LDAP roll-up: combines the LDAP alternate server, LDAP server and
                ' card-information write flags onto TreeItem_AuthLdapServerSetting, replacing the
                ' text its own check set. For example, an error only on the LDAP alternate server
                ' makes this node OnError and sets its flag, which then turns both the
                ' server-setting node and the auth node OnError.
                If IsLdapIcServerError() Then
                    SetNodeText(NodeType.OnError, TreeItem_AuthLdapServerSetting)
                    myIsErrorNode(TreeItem_AuthLdapServerSetting) = True
                ElseIf IsLdapIcServerEdited() Then
                    SetNodeText(NodeType.Edited, TreeItem_AuthLdapServerSetting)
                    myIsEditedNode(TreeItem_AuthLdapServerSetting) = True
                Else
                    SetNodeText(NodeType.Normal, TreeItem_AuthLdapServerSetting)
                End If
                ' Same roll-up for PrintEasy: the PrintEasy alternate server state is copied onto
                ' TreeItem_PrintEasyAuthentication so that the server-setting and auth tests can
                ' see it.
                If IsPrintEasyAlternateServerError() Then
                    SetNodeText(NodeType.OnError, TreeItem_PrintEasyAuthentication)
                    myIsErrorNode(TreeItem_PrintEasyAuthentication) = True
                ElseIf IsPrintEasyAlternateServerEdited() Then
                    SetNodeText(NodeType.Edited, TreeItem_PrintEasyAuthentication)
                    myIsEditedNode(TreeItem_PrintEasyAuthentication) = True
                Else
                    SetNodeText(NodeType.Normal, TreeItem_PrintEasyAuthentication)
                End If
                '認証サーバー設定ノード更新
                If IsServerSettingError() Then
                    SetNodeText(NodeType.OnError, TreeItem_AuthModeServerSetting)
                ElseIf IsServerSettingEdited() Then
                    ' Example: with only the alternate external server edited and no errors
                    ' anywhere, IsServerSettingError is False and IsServerSettingEdited returns
                    ' True at its alternate server test, so this node shows Edited.
                    SetNodeText(NodeType.Edited, TreeItem_AuthModeServerSetting)
                Else
                    SetNodeText(NodeType.Normal, TreeItem_AuthModeServerSetting)
                End If
                '認証ノード更新
                If IsAuthSettingError() Then
                    SetNodeText(NodeType.OnError, 4)
                ElseIf IsAuthSettingEdited() Then
                    SetNodeText(NodeType.Edited, 4)
                Else
                    SetNodeText(NodeType.Normal, 4)
                End If

                'ボックス情報ノード更新
                If IsBoxInfoError() Then
                    SetNodeText(NodeType.OnError, TreeItem_BoxInfo)
                ElseIf IsBoxInfoEdited() Then
                    SetNodeText(NodeType.Edited, TreeItem_BoxInfo)
                Else
                    SetNodeText(NodeType.Normal, TreeItem_BoxInfo)
                End If
            Catch ex As Exception

            Finally

            End Try
        End Sub
        ''' <summary>エラー有無（認証設定）</summary>
        Private Function IsAuthSettingError() As Boolean
            ' OnError wins over edited: UpdateAuthTree asks IsAuthSettingEdited only when this
            ' returns False. Only direct flags are checked. Nodes 96, 98 and 99 count only through
            ' the copies made into 89, 70 and 71 earlier in UpdateAuthTree.
            If myIsErrorNode(4) = True Then Return True

            ' These two flags come from CheckAuthServerSettingUpdate and
            ' CheckAuthServerDetailSettingUpdate.
            If myIsErrorNode(TreeItem_AuthModeServer) = True Then Return True
            If myIsErrorNode(TreeItem_AuthModeServerSetting) = True Then Return True

            ' Nodes 5 and 6 are the literals that CheckTrackUpdate and CheckUserUpdate flag;
            ' change them together.
            If myIsErrorNode(5) = True Then Return True
            If myIsErrorNode(6) = True Then Return True
            ' 2013/01/17 [MasterNo.5] Add Start
            If myIsErrorNode(TreeItem_AuthLdapServerSetting) = True Then Return True

            If myIsErrorNode(TreeItem_PrintEasyAuthentication) = True Then Return True
            ' Prohibition (operation level) state counts toward the auth node but not toward the
            ' server-setting node.
            If myIsErrorNode(TreeItem_ProhibitionSetting) = True Then Return True
            ' 2013/01/17 [MasterNo.5] Add End
            If myIsErrorNode(TreeItem_ExtensionServer_Setting) = True Then Return True
            '[Add] 2012/03/01
            If myIsErrorNode(TreeItem_AlternateExternalServer) = True Then Return True
            '[Add] 2012/05/01
            If myIsErrorNode(TreeItem_StrengthenAuthSetting) = True Then Return True
            If myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting) = True Then Return True
            ' False only when none of the twelve flags tested above is raised.
            Return False
        End Function
        ''' <summary>変更有無（認証設定）</summary>
        Private Function IsAuthSettingEdited() As Boolean
            ' Tests the same twelve indices as IsAuthSettingError but with the edited flags. It is
            ' consulted only when that function returns False, so an error anywhere in the list
            ' hides every edit.
            If myIsEditedNode(4) = True Then Return True

            If myIsEditedNode(TreeItem_AuthModeServer) = True Then Return True
            If myIsEditedNode(TreeItem_AuthModeServerSetting) = True Then Return True

            If myIsEditedNode(5) = True Then Return True
            If myIsEditedNode(6) = True Then Return True

            ' 2013/01/17 [MasterNo.5] Add Start
            If myIsEditedNode(TreeItem_AuthLdapServerSetting) = True Then Return True

            If myIsEditedNode(TreeItem_PrintEasyAuthentication) = True Then Return True
            If myIsEditedNode(TreeItem_ProhibitionSetting) = True Then Return True
            ' 2013/01/17 [MasterNo.5] Add End

            If myIsEditedNode(TreeItem_ExtensionServer_Setting) = True Then Return True
            '[Add] 2012/03/01
            If myIsEditedNode(TreeItem_AlternateExternalServer) = True Then Return True
            '[Add] 2012/05/01
            If myIsEditedNode(TreeItem_StrengthenAuthSetting) = True Then Return True
            If myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting) = True Then Return True

            Return False
        End Function
        ''' <summary>エラー有無（認証サーバー設定）</summary>
        Private Function IsServerSettingError() As Boolean
            ' Reads seven flags, a subset of the auth list that leaves out node 4, nodes 5 and 6,
            ' the prohibition node and the extension server node.
            If myIsErrorNode(TreeItem_AuthModeServer) = True Then Return True
            If myIsErrorNode(TreeItem_AuthModeServerSetting) = True Then Return True
            ' 2013/01/17 [MasterNo.5] Add Start
            If myIsErrorNode(TreeItem_AuthLdapServerSetting) = True Then Return True

            If myIsErrorNode(TreeItem_PrintEasyAuthentication) = True Then Return True
            ' 2013/01/17 [MasterNo.5] Add End
            If myIsErrorNode(TreeItem_AlternateExternalServer) = True Then Return True
            '[Add] 2012/05/01
            If myIsErrorNode(TreeItem_StrengthenAuthSetting) = True Then Return True
            If myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting) = True Then Return True
            Return False
        End Function
        ''' <summary>変更有無（認証サーバー設定）</summary>
        Private Function IsServerSettingEdited() As Boolean
            ' The same seven indices as IsServerSettingError, read from the edited flags.
            If myIsEditedNode(TreeItem_AuthModeServer) = True Then Return True
            If myIsEditedNode(TreeItem_AuthModeServerSetting) = True Then Return True
            ' 2013/01/17 [MasterNo.5] Add Start
            If myIsEditedNode(TreeItem_AuthLdapServerSetting) = True Then Return True

            If myIsEditedNode(TreeItem_PrintEasyAuthentication) = True Then Return True
            ' 2013/01/17 [MasterNo.5] Add End
            If myIsEditedNode(TreeItem_AlternateExternalServer) = True Then Return True
            '[Add] 2012/05/01
            If myIsEditedNode(TreeItem_StrengthenAuthSetting) = True Then Return True
            If myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting) = True Then Return True
            Return False
        End Function
        ''' <summary>変更有無（拡張サーバー設定）</summary>
        Private Function IsExtensionServerSettingEdited() As Boolean
            ' Only job execution counts as an edit for the extension server roll-up, whereas
            ' IsExtensionServerSettingError also reads the node's own flag.
            If myIsEditedNode(TreeItem_JobExecution) = True Then Return True
            Return False
        End Function
        ''' <summary>エラー有無（拡張サーバー設定）</summary>
        Private Function IsExtensionServerSettingError() As Boolean
            ' Reading the node's own error flag as well keeps an error found by
            ' CheckExtensionServerUpdate from being overwritten by the roll-up's Normal or Edited
            ' text.
            If myIsErrorNode(TreeItem_JobExecution) = True Then Return True
            If myIsErrorNode(TreeItem_ExtensionServer_Setting) = True Then Return True
            Return False
        End Function
        ''' <summary>エラー・変更有無確認（認証設定）</summary>
        ''' <param name="objAuthSetting">[IN]情報</param>
        Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' Sets only the flags for index 4, not its text; the auth roll-up in UpdateAuthTree
            ' later sets that node's text from these flags together with the rest. When an error
            ' is found, the edited test is skipped and the edited flag stays as it was.
            If Utility.CAuthSetting.IsError(objAuthSetting) = True Then
                myIsErrorNode(4) = True
            Else
                If Utility.CAuthSetting.IsEdited(objAuthSetting) = True Then
                    myIsEditedNode(4) = True
                End If
            End If
        End Sub
        ''' <summary>エラー・変更有無確認（カード登録）</summary>
        ''' <param name="objTrackCollection">[IN]情報</param>
        Private Sub CheckTrackUpdate(ByVal objTrackCollection As DataObjectV65.Device.UserAuth.CTrackInfoCollection)
            ' Node 5 is a literal here, and the auth tests use the same literal, so both places
            ' must change together.
            Dim intNodeIndex As Integer = 5
            ' Error is tested first, so a collection in error is never also marked edited by this
            ' call; this order holds in every leaf check below.
            If Utility.CTrack.IsError(objTrackCollection) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CTrack.IsEdited(objTrackCollection) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>エラー・変更有無確認（ユーザー登録）</summary>
        ''' <param name="objUserCollection">[IN]ユーザコレクション</param>
        Private Sub CheckUserUpdate(ByVal objUserCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection)
            ' Node 6 is a literal shared with the auth tests, as node 5 is in CheckTrackUpdate.
            Dim intNodeIndex As Integer = 6
            If Utility.CUser.IsError(objUserCollection) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CUser.IsEdited(objUserCollection) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>エラー・変更有無確認（拡張サーバー）</summary>
        ''' <param name="objAuthSetting">[IN]認証設定 </param>
        Private Sub CheckExtensionServerUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' This text is not final: the extension server roll-up in UpdateAuthTree replaces it
            ' afterward. The flags raised here are still read by that roll-up and by the auth
            ' tests.
            Dim intNodeIndex As Integer = TreeItem_ExtensionServer_Setting
            If Utility.CAuthSetting.IsExtensionServerError(objAuthSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthSetting.IsExtensionServerEdited(objAuthSetting) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>エラー・変更有無確認（ジョブ実行）</summary>
        ''' <param name="objAuthSetting">[IN]認証設定 </param>
        Private Sub CheckJobExecutionUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' Job execution state feeds both extension server roll-up functions; the auth tests
            ' have no entry for it of their own.
            Dim intNodeIndex As Integer = TreeItem_JobExecution
            If Utility.CAuthSetting.IsJobExecutionError(objAuthSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthSetting.IsJobExecutionEdited(objAuthSetting) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>エラー・変更有無確認（認証強化設定）</summary>
        ''' <param name="objAuthSetting">[IN]認証設定 </param>
        Private Sub CheckStrengthenAuthUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer = TreeItem_StrengthenAuthSetting
            ' Unlike the Utility-based checks, this one asks the StrengthenAuthSetting object
            ' directly, so a Nothing value there throws and ends UpdateAuthTree's pass through its
            ' catch.
            If objAuthSetting.StrengthenAuthSetting.IsError() Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If objAuthSetting.StrengthenAuthSetting.IsEdited() Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub

        Private Sub CheckCardInformationWriteSetting(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer = TreeItem_AuthLdapCardInformationWriteSetting
            ' Reads the card-information write settings under AuthDataSearch; the resulting flag
            ' is read directly by the auth, server-setting and LDAP roll-ups.
            If objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsError() Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsEdited() Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub

        Private Sub CheckAlternateServerUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer = TreeItem_AlternateExternalServer
            ' Calls methods on the auth setting object itself rather than a Utility helper; the
            ' flag is read directly by the server-setting and auth tests.
            If objAuthSetting.IsAlternateServerError() Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If objAuthSetting.IsAlternateServerEdited() Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub

        Private Sub CheckLdapIcAlternateServerUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' The flag raised here is read only by IsLdapIcServerError and IsLdapIcServerEdited.
            Dim intNodeIndex As Integer = TreeItem_LdapICAlternateExternalServer
            If objAuthSetting.AuthDataSearch.AlternativeServerSetting.IsError() Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If objAuthSetting.AuthDataSearch.AlternativeServerSetting.IsEdited() Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub

        Private Sub CheckPrintEasyAlternateServerUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' The flag raised here is read only by IsPrintEasyAlternateServerError and
            ' IsPrintEasyAlternateServerEdited.
            Dim intNodeIndex As Integer = TreeItem_PrintEasyAuthAlternateExternalServer
            If objAuthSetting.PrintEasyAuthentication.AlternativeServerSetting.IsError() Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If objAuthSetting.PrintEasyAuthentication.AlternativeServerSetting.IsEdited() Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>
        ''' True when any of the three LDAP-related error flags is raised. The result is current
        ''' only after the leaf checks in UpdateAuthTree have run. Because the LDAP roll-up writes
        ''' its result back into one of these three flags, a True result stays True from then on.
        ''' </summary>
        Public Function IsLdapIcServerError() As Boolean
            If myIsErrorNode(TreeItem_LdapICAlternateExternalServer) = True Then Return True
            If myIsErrorNode(TreeItem_AuthLdapServerSetting) = True Then Return True
            If myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting) = True Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Same three indices as IsLdapIcServerError, read from the edited flags.
        ''' </summary>
        Public Function IsLdapIcServerEdited() As Boolean
            If myIsEditedNode(TreeItem_LdapICAlternateExternalServer) = True Then Return True
            If myIsEditedNode(TreeItem_AuthLdapServerSetting) = True Then Return True
            If myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting) = True Then Return True
            Return False
        End Function
        ''' <summary>
        ''' True when either the PrintEasy alternate server flag or the PrintEasy authentication
        ''' flag is in error; the latter is raised by the roll-up that calls this function.
        ''' </summary>
        Public Function IsPrintEasyAlternateServerError() As Boolean
            If myIsErrorNode(TreeItem_PrintEasyAuthAlternateExternalServer) = True Then Return True
            If myIsErrorNode(TreeItem_PrintEasyAuthentication) = True Then Return True

            Return False
        End Function
        Public Function IsPrintEasyAlternateServerEdited() As Boolean
            If myIsEditedNode(TreeItem_PrintEasyAuthAlternateExternalServer) = True Then Return True
            If myIsEditedNode(TreeItem_PrintEasyAuthentication) = True Then Return True

            Return False
        End Function
        ''' <summary>エラーノード更新（認証サーバー設定）</summary>
        ''' <param name="objServerSetting">[IN]情報</param>
        Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As DataObjectV65.Device.UserAuth.Parameter.CServerSetting)
            ' Checks the server setting under AuthMode and marks TreeItem_AuthModeServer, which
            ' both the server-setting and auth tests read.
            Dim intNodeIndex As Integer = TreeItem_AuthModeServer
            If Utility.CAuthServerSetting.IsError(objServerSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthServerSetting.IsEdited(objServerSetting) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>エラーノード更新（認証サーバー詳細設定）</summary>
        ''' <param name="objServerSetting">[IN]表示情報</param>
        Private Sub CheckAuthServerDetailSettingUpdate(ByVal objServerSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' Takes the whole auth setting rather than only its server setting, and marks
            ' TreeItem_AuthModeServerSetting.
            Dim intNodeIndex As Integer = TreeItem_AuthModeServerSetting
            If Utility.CAuthServerDetailSetting.IsError(objServerSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthServerDetailSetting.IsEdited(objServerSetting) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>エラー・変更有無（制限）</summary>
        Private Sub CheckProhibitionSettingUpdate(ByVal objOperationLevel As DataObjectV65.Device.AdminSetting.Permanent.COperationLevel)
            ' The operation level comes from the admin permanent settings, outside the
            ' Authentication branch, yet its flag counts toward the auth node.
            Dim intNodeIndex As Integer = TreeItem_ProhibitionSetting
            If Utility.CAuthProhibitionSetting.IsError(objOperationLevel) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthProhibitionSetting.IsEdited(objOperationLevel) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        Private Sub CheckPrintEasyAuthenticationUpdate(ByVal objPrintEasyAuth As DataObjectV65.Device.UserAuth.Parameter.CPrintEasyAuthentication)
            ' Called only when the view reports a PrintEasy setting node; its result is then
            ' folded together with the PrintEasy alternate server state by the PrintEasy roll-up.
            Dim intNodeIndex As Integer = TreeItem_PrintEasyAuthentication
            If Utility.CPrintEasyAuthServerSetting.IsError(objPrintEasyAuth) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CPrintEasyAuthServerSetting.IsEdited(objPrintEasyAuth) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub

        Private Sub CheckAuthLdapServerSettingUpdate(ByVal objAuthDataSearch As DataObjectV65.Device.UserAuth.Parameter.CAuthDataSearch)
            ' Called only when the view reports an LDAP setting node; the LDAP roll-up later
            ' replaces the text set here.
            Dim intNodeIndex As Integer = TreeItem_AuthLdapServerSetting
            If Utility.CAuthLdapServerSetting.IsError(objAuthDataSearch) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthLdapServerSetting.IsEdited(objAuthDataSearch) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub

        Private Sub CheckBoxInfoUpdate(ByVal objUserBoxList As DataObjectV65.Device.Box.CUserBoxList)
            ' Marks TreeItem_BoxInfo from the user box list, which is read from DeviceBox rather
            ' than Authentication.
            Dim intNodeIndex As Integer = TreeItem_BoxInfo
            If Utility.CBox.IsError(objUserBoxList) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CBox.IsEdited(objUserBoxList) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        Private Function IsBoxInfoError() As Boolean
            If myIsErrorNode(TreeItem_BoxInfo) = True Then Return True
            Return False
        End Function
        Private Function IsBoxInfoEdited() As Boolean
            If myIsEditedNode(TreeItem_BoxInfo) = True Then Return True
            Return False
        End Function


        Private Sub CheckAuthExServerSettingUpdate(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' Applies the same Utility.CAuthServerDetailSetting tests as
            ' CheckAuthServerDetailSettingUpdate, but marks TreeItem_ExtensionServer_Setting,
            ' whose flags the extension server and auth roll-ups read.
            Dim intNodeIndex As Integer = TreeItem_ExtensionServer_Setting
            If Utility.CAuthServerDetailSetting.IsError(objAuthSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthServerDetailSetting.IsEdited(objAuthSetting) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>エラー・変更有無（拡張サーバー設定）</summary>
        ''' <param name="objAuthSetting">[IN]認証設定 </param>
        Private Sub CheckAuthExServerSettingUpdateDetail(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' Marks TreeItem_TempAttestation_Setting using the detail error and edit tests on the
            ' auth setting.
            Dim intNodeIndex As Integer = TreeItem_TempAttestation_Setting
            If Utility.CAuthSetting.IsDetailError(objAuthSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthSetting.IsDetailEdited(objAuthSetting) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub


        Private Sub CheckAuthExServerSettingUpdateDownLimit(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            ' Marks TreeItem_ExtensionServer_Down using the down-limit error and edit tests on the
            ' auth setting.
            Dim intNodeIndex As Integer = TreeItem_ExtensionServer_Down
            If Utility.CAuthSetting.IsDownError(objAuthSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            Else
                If Utility.CAuthSetting.IsDownEdited(objAuthSetting) = True Then
                    SetNodeText(NodeType.Edited, intNodeIndex)
                    myIsEditedNode(intNodeIndex) = True
                Else
                    SetNodeText(NodeType.Normal, intNodeIndex)
                End If
            End If
        End Sub
        ''' <summary>処理結果確認（アドレス帳・操作部設定／SMTP）</summary>
        Private Sub UpdateAddressTree(ByVal objDevice As DataObjectV65.CDevice)
            ' As in UpdateAuthTree, any exception ends the pass silently, leaving the later leaves
            ' and the address-book node without updated text.
            Try
                With objDevice
                    '個人情報（各登録数分設定）
                    CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)
                    'グループ情報（各登録数設定）
                    CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)
                    'プログラムキー設定
                    CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)
                    'ページ名設定
                    CheckPageNameUpdate(.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)
                    '件名/本文
                    CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, _
                                        .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                    ' Like the subject check above, the content check receives the permanent
                    ' settings from both DeviceData and DeviceDataB02 alongside its list.
                    CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, _
                                        .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                    '件名プレフィックス/件名サフィックス
                    CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, _
                                            .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)
                End With

                'アドレス帳ノード
                If IsAddressSettingError() Then
                    ' Node 7 is given its text from the seven flags tested by
                    ' IsAddressSettingError and IsAddressSettingEdited; this roll-up raises no
                    ' flag of its own.
                    SetNodeText(NodeType.OnError, 7)
                ElseIf IsAddressSettingEdited() Then
                    SetNodeText(NodeType.Edited, 7)
                Else
                    SetNodeText(NodeType.Normal, 7)
                End If
            Catch ex As Exception

            Finally

            End Try
        End Sub
        ''' <summary>エラー有無（アドレス帳）</summary>
        Private Function IsAddressSettingError() As Boolean
            ' Returns True at the first raised flag among the seven address-related indices, two
            ' of them literals (8 and 9); the order affects only where it stops, not the result.
            If myIsErrorNode(8) = True Then Return True
            If myIsErrorNode(9) = True Then Return True
            If myIsErrorNode(TreeItem_ProgramKeySetting) = True Then Return True
            If myIsErrorNode(TreeItem_PageNameSetting) = True Then Return True
            If myIsErrorNode(TreeItem_TitleSetting) = True Then Return True
            If myIsErrorNode(TreeItem_TextSetting) = True Then Return True
            If myIsErrorNode(TreeItem_PrefixSetting) = True Then Return True
            Return False
        End Function
        ''' <summary>変更有無（アドレス帳）</summary>
        Private Function IsAddressSettingEdited() As Boolean
            ' Consulted only when IsAddressSettingError is False, so any address-book error hides
            ' every edit.
            If myIsEditedNode(8) = True Then Return True
            If myIsEditedNode(9) = True Then Return True
            If myIsEditedNode(TreeItem_ProgramKeySetting) = True Then Return True
            If myIsEditedNode(TreeItem_PageNameSetting) = True Then Return True
            If myIsEditedNode(TreeItem_TitleSetting) = True Then Return True
            If myIsEditedNode(TreeItem_TextSetting) = True Then Return True
            If myIsEditedNode(TreeItem_PrefixSetting) = True Then Return True
            Return False
        End Function
        ''' <summary>エラー・変更有無（管理者）</summary>
        Private Function IsAdminSettingError(ByVal enmEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As Boolean
            ' Treats OnErrorDuplicate the same as OnError. Every other flag value, including any added
            ' to the enum later, returns False.
            Select Case enmEditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#End Region
    End Class
End Namespace
