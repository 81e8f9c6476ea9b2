' Works out from a device's authentication settings which settings, track lists and mode labels
' the GUI should offer, and refreshes open MFP views after deletions or filter changes. Most
' predicates switch on one of three mode values (SimpleAuthenticateMode,
' SimpleAuthenticateMode_MideVan or AuthenticateMode) or on AuthType and server-type strings. Each
' returns a fixed answer per value and keeps no state between calls. The refresh methods look up
' views in the class's myAbstractMfpView collection by index, cast each to its concrete view type
' and tell it to redraw. CreateListColumn fills the class's column-definition fields from utility
' factories, and the weekday helpers turn a date string into an entry of myWeekDayName.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AuthSetting
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Namespace GUI
Partial Public Class CParameterInfo

    ''' <summary>
    ''' Several MideVan modes share one display text. For example, UserAuthAndExtServer shows the
    ''' UserAuth text and UserAuthAndTrackAndExtServer shows the UserAuthAndTrack text.
    ''' MiddleServer and unknown modes show an empty string.
    ''' </summary>
    Public Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As CAuthSetting) As String
        ' The text is picked from the MideVan variant of the simple mode, not
        ' SimpleAuthenticateMode, so it follows the MideVan enum's grouping into three resource
        ' keys.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                Return CResource.GetResource("AuthModeSimple_None", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            ' These four modes have no track part, so they share the UserAuth key; Server alone is
            ' in this group even though its name has no UserAuth.
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth, _
                 CAuthSetting.EAuthModeSimple_MideVan.Server, _
                 CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, _
                 CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            ' Each of these four includes a track part, TrackAndServer among them despite having
            ' no UserAuth in its name, so they share the UserAuthAndTrack key.
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, _
                 CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, _
                 CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, _
                 CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    '[ Feature ID 19077 Add Start 2012/08/09 ]
    ''' <summary>
    ''' 認証サーバ設定有りならtrue
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>認証サーバ設定を行う場合true、しない場合false</returns>
    ''' <remarks></remarks>
    Public Function DoAuthServerSetting(ByVal objAuthSetting As CAuthMode) As Boolean

        ' Switches on the string AuthType of a CAuthMode rather than an enum, so any value not
        ' spelled exactly as one of the three literals falls to Case Else. Example: AuthType
        ' "Server" with IsMiddleServerUse True returns False, and with it False returns True.
        Select Case objAuthSetting.AuthType
            Case "MiddleServer"
                '中継サーバ設定
                Return False
            Case "DeviceAndExtServer"
                '本体拡張サーバー設定
                Return False
            Case "Server"
                'サーバー認証
                If objAuthSetting.IsMiddleServerUse Then
                    Return False
                Else
                    Return True
                End If
            ' Every other AuthType string is treated as needing auth server settings.
            Case Else
                Return True
        End Select

    End Function
    '[ Feature ID 19077 Add End 2012/08/09 ]

    ''' <summary>
    ''' ユーザー設定有りならtrue
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>ユーザー設定有りならtrue</returns>
    ''' <remarks></remarks>
    Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' Uses the plain SimpleAuthenticateMode enum: only UserAuth and UserAuthAndTrack return
        ' True, and any value with no Case here reaches the final Return False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                'なし
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                'アカウントトラック
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                'パスワードトラック認証
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuth
                'ユーザー認証
                Return True
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                Return False
        End Select
        Return False

    End Function

    ''' <summary>
    ''' ZusBK用機能以外は使用禁止
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>ユーザー設定有りならtrue</returns>
    ''' <remarks></remarks>
    Public Function DoUserSetting_MideVan(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' In the MideVan set, user settings also apply to the server and external-server modes and
        ' modes. MiddleServer and unlisted modes such as ErrorMode return False.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                'なし
                Return False
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                'ユーザー認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                'アカウントトラック
                Return False
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                'パスワードトラック認証
                Return False
            ' Server counts as having user settings in the MideVan set, while the list in
            ' DoUserSetting has no Server case at all.
            Case CAuthSetting.EAuthModeSimple_MideVan.Server
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Return False
        End Select
        Return False

    End Function

    ''' <summary>
    ''' サーバー設定かの確認
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>サーバーの場合true</returns>
    ''' <remarks></remarks>
    Public Function IsServerSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' The server modes with and without tracks count as server settings, as well as the
        ' three server modes.
        Select Case objAuthSetting.AuthenticateMode
            Case CAuthSetting.EAuthMode.Server, _
                 CAuthSetting.EAuthMode.MiddleServer, _
                 CAuthSetting.EAuthMode.DeviceServer
                Return True
            Case CAuthSetting.EAuthMode.ServerTrack, CAuthSetting.EAuthMode.ServerTrackWith _
                 , CAuthSetting.EAuthMode.DeviceServerTrack, CAuthSetting.EAuthMode.DeviceServerTrackWith
                Return True
            ' Every other AuthenticateMode value returns False.
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' LDAPサーバー設定か？
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <param name="objAuthDeviceSetting">認証装置設定</param>
    ''' <returns>LDAPサーバー設定の場合true</returns>
    ''' <remarks></remarks>
    Public Function DoAuthLdapServerSetting(ByVal objAuthSetting As CAuthSetting _
                                                , ByVal objAuthDeviceSetting As CAuthDeviceSetting) As Boolean
        ' The result depends on the device's auth method as well as the mode: True only when
        ' AuthenticateMode is one of the six modes below and DeviceAuthMethod equals "CardAuth".
        Select Case objAuthSetting.AuthenticateMode
            ' This list is the server set of IsServerSetting without ServerTrack, so ServerTrack
            ' with a card device still returns False here.
            Case CAuthSetting.EAuthMode.Server, _
                 CAuthSetting.EAuthMode.MiddleServer, _
                 CAuthSetting.EAuthMode.DeviceServer, _
                 CAuthSetting.EAuthMode.ServerTrackWith _
                 , CAuthSetting.EAuthMode.DeviceServerTrack, _
                 CAuthSetting.EAuthMode.DeviceServerTrackWith

                ' Compared as a whole string, so a biometric device or any other method value
                ' gives False even in one of the listed server modes.
                If objAuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    Return True
                Else
                    Return False
                End If

            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' 応援印刷かの確認
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>応援印刷の場合true</returns>
    ''' <remarks></remarks>
    Public Function DoPrintEasyAuthentication(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' Uses the same six modes as DoAuthLdapServerSetting. Outside them the
        ' PrintEasyAuthentication flag is never read, so an enabled flag in ServerTrack mode still
        ' returns False.
        Select Case objAuthSetting.AuthenticateMode
            Case CAuthSetting.EAuthMode.Server, _
                 CAuthSetting.EAuthMode.MiddleServer, _
                 CAuthSetting.EAuthMode.DeviceServer, _
                 CAuthSetting.EAuthMode.ServerTrackWith _
                 , CAuthSetting.EAuthMode.DeviceServerTrack, _
                 CAuthSetting.EAuthMode.DeviceServerTrackWith
                ' Inside the listed modes the answer is just the IsEnable flag of the
                ' PrintEasyAuthentication setting.
                If objAuthSetting.PrintEasyAuthentication.IsEnable Then
                    Return True

                Else
                    Return False
                End If
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' トラック設定有りならtrue
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>トラック設定を行う場合true、しない場合false</returns>
    ''' <remarks></remarks>
    Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' UserAuth alone has no track settings. MiddleServer and unlisted
        ' values also return False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                'なし
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                'アカウントトラック
                Return True
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                'パスワードトラック認証
                Return True
            Case CAuthSetting.EAuthModeSimple.UserAuth
                'ユーザー認証
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                Return False

        End Select
        ' Reached only by values with no Case above, which therefore have no track settings.
        Return False

    End Function
    ''' <summary>
    ''' ZusBK用にアカウント情報変更を追加
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>トラック設定を行う場合true、しない場合false</returns>
    ''' <remarks></remarks>
    Public Function DoTrackSetting_MideVan(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' The server modes without a track are not listed, so they get no track
        ' settings. The server and external-server modes with a track do.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                'なし
                Return False
            ' Compared with DoUserSetting_MideVan, TrackAccount and TrackPasswordOnly turn True
            ' here and UserAuth turns False. Taken together, at least one of the two checks is
            ' True for every listed mode except None and MiddleServer, and ErrorMode is False in
            ' both.
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                'アカウントトラック
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                'パスワードトラック認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                'ユーザー認証
                Return False
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Return False
        End Select
        Return False

    End Function

    ''' <summary>
    ''' 認証設定有りならtrue
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <param name="objAuthMode">認証モード</param>
    ''' <returns>認証設定を行う場合true、しない場合false</returns>
    ''' <remarks></remarks>
    Public Function DoAuthSetting(ByVal objAuthSetting As CAuthSetting, ByVal objAuthMode As CAuthMode) As Boolean

        ' Every mode that has user or track settings under the MideVan checks above also returns
        ' True here. None, ErrorMode and MiddleServer are the only listed values that return
        ' False.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                'なし
                Return False
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                'ユーザー認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                'アカウントトラック
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                'パスワードトラック認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                Return False
            Case CAuthSetting.EAuthModeSimple_MideVan.Server
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Return False
        End Select
        ' Unlike the other mode checks, any mode not listed here counts as having auth settings.
        ' Note that ErrorMode is False here but True in DoAuthSetting_MideVan.
        Return True

    End Function
    ''' <summary>
    ''' ZusBK用
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <param name="objAuthMode">認証モード</param>
    ''' <returns>認証設定を行う場合true、しない場合false</returns>
    ''' <remarks></remarks>
    Public Function DoAuthSetting_MideVan(ByVal objAuthSetting As CAuthSetting, ByVal objAuthMode As CAuthMode) As Boolean

        ' This matches DoAuthSetting except for two points: ErrorMode is True here, and
        ' unlisted modes are decided by objAuthMode.AuthType instead of defaulting to True.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                'なし
                Return False
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                'ユーザー認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                'ユーザー認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                'アカウントトラック
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                'パスワードトラック認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.Server
                'アカウントトラック認証
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return True
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Return False
            Case Else
                ' Reached only for MideVan values with no Case above, and then the string AuthType
                ' of the separate CAuthMode decides. Example: AuthType "ExtentionServer" gives
                ' False, while "Server" gives True.
                Select Case objAuthMode.AuthType
                    Case "None"
                        'なし
                        Return False
                    ' The literal must match AuthType exactly as spelled here, or the value lands
                    ' in Case Else and returns True.
                    Case "ExtentionServer"
                        '本体拡張サーバー
                        Return False
                    Case Else
                        Return True
                End Select
        End Select

    End Function

    ''' <summary>
    ''' 認証該当媒体情報を表示するか
    ''' </summary>
    ''' <param name="objAuthDeviceSetting">認証装置設定</param>
    ''' <returns>情報を表示する場合true、しない場合false</returns>
    ''' <remarks></remarks>
    Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As CAuthDeviceSetting) As Boolean


        ' True for a biometric or card device, and any other device auth method hides the device
        ' info. Both tests are methods of CAuthDeviceSetting, so the rules for what counts as
        ' biometric or card live there.
        If objAuthDeviceSetting.IsBiometric() OrElse objAuthDeviceSetting.IsCardAuth() Then
            Return True

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' サーバー認証か
    ''' </summary>
    ''' <param name="strAuthType">認証タイプ</param>
    ''' <returns>サーバーか</returns>
    ''' <remarks></remarks>
    Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean

        ' Only the exact string "Server" is accepted. Nothing compares equal to an empty string in
        ' Visual Basic, so it returns False here.
        If strAuthType = "Server" Then
            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' The server type is checked only when the auth type is "Server", so a call with "Device" and
    ''' "ActiveDirectory" returns False.
    ''' </summary>
    Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean

        If strAuthType = "Server" Then
            'サーバー認証
            If strServerType = "ActiveDirectory" Then
                Return True
            End If
        End If

        Return False

    End Function
    ''' <summary>
    ''' Whole-string comparison keeps the two NDS checks apart: "Server" with "NdsOverTcpIp" returns
    ''' False here and True from IsNDSOverTcpip.
    ''' </summary>
    Public Function IsNDS(ByVal strAuthType As String, ByVal strServerType As String) As Boolean

        If strAuthType = "Server" Then
            If strServerType = "Nds" Then
                Return True
            End If
        End If

        Return False

    End Function
    ''' <summary>
    ''' Same two-level pattern as IsNDS, matching only "NdsOverTcpIp" under the "Server" auth type.
    ''' </summary>
    Public Function IsNDSOverTcpip(ByVal strAuthType As String, ByVal strServerType As String) As Boolean

        If strAuthType = "Server" Then
            If strServerType = "NdsOverTcpIp" Then
                Return True
            End If
        End If

        Return False

    End Function
    ''' <summary>
    ''' Same pattern again: "Server" with "Ntlm" is the only pair that returns True.
    ''' </summary>
    Public Function IsNTLM(ByVal strAuthType As String, ByVal strServerType As String) As Boolean

        If strAuthType = "Server" Then
            If strServerType = "Ntlm" Then
                Return True
            End If
        End If

        Return False

    End Function

    '[ Feature ID 19227 Add Start 2012/09/19 ]
    ''' <summary>
    ''' 短縮登録削除後のMFP表示更新処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteSpeedDial()

        '個別短縮
        UpdateListViewItem(9)

        'プログラムキー
        UpdateListViewItem(TreeItem_ProgramKeySetting)

    End Sub

    ''' <summary>
    ''' グループ登録削除後のMFP表示更新処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteGroupAbbr()

        'プログラムキー
        UpdateListViewItem(TreeItem_ProgramKeySetting)

    End Sub

    ''' <summary>
    ''' トラック認証設定削除後のMFP表示更新処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteTrackAuth()

        'ユーザー設定
        UpdateListViewItem(6)

    End Sub

    ''' <summary>
    ''' MFP表示更新処理
    ''' </summary>
    ''' <param name="intFunctionItem">機能項目</param>
    ''' <remarks></remarks>
    Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)

        ' A slot that is Nothing is skipped, so these refreshes do nothing when the matching view
        ' has not been created.
        If _
            Not myAbstractMfpView(intFunctionItem) Is Nothing Then

            ' The index picks both the concrete type for the cast and the refresh steps. CType
            ' throws InvalidCastException if the object at a listed index is of another type, and
            ' an index with no Case does nothing.
            Select Case intFunctionItem

                ' Index 9 is cast to MfpGroupSetting and is the index that
                ' UpdateListViewByDeleteSpeedDial passes.
                Case 9

                    With _
                        CType(myAbstractMfpView(intFunctionItem), MfpGroupSetting)

                        ' ReDispListView runs before GetDataCount, the same order used in the
                        ' program-key branch.
                        .ReDispListView()

                        .GetDataCount()

                    End With

                ' A named constant rather than a literal; Select Case takes the first matching
                ' Case, so this branch runs only when the index is not 9.
                Case TreeItem_ProgramKeySetting

                    With _
                        CType(myAbstractMfpView(intFunctionItem), MfpProgramKeySetting)

                        .ReDispListView()

                        .GetDataCount()

                    End With

                ' Index 6 is cast to MfpUserSetting and gets only DispListView, with no count
                ' call; UpdateListViewByDeleteTrackAuth is the caller that passes it.
                Case 6

                    With _
                        CType(myAbstractMfpView(intFunctionItem), MfpUserSetting)

                        .DispListView()

                    End With

            End Select

        End If

    End Sub
    '[ Feature ID 19227 Add End 2012/09/19 ]

    ''' <summary>
    ''' リストビューのカラム作成
    ''' </summary>
    ''' <param name="objDeviceInfo">機器情報</param>
    ''' <remarks></remarks>
    Public Sub CreateListColumn(ByVal objDeviceInfo As DataObjectV62.CDevice)

        ' The mono flag shapes both the track and the user column sets. The track columns also
        ' depend on IsTrackTypePassword for this device.
        Dim blnMono As Boolean = objDeviceInfo.IsMonoMachine

        ' Each column field is reassigned on every call, so calling again for another device
        ' replaces all of them.
        myTrackListColumn = Utility.CTrack.CreateListColumns(IsTrackTypePassword(objDeviceInfo), blnMono)
        myUserListColumn = Utility.CUser.CreateListColumns(blnMono)
        myAbbrListColumn = Utility.CAbbr.CreateListColumns()
        myGroupAbbrListColumn = Utility.CGroupAbbr.CreateListColumns()
        myProgramKeyListColumn = Utility.CProgramKey.CreateListColumns()
        myPrefixSuffixListColumn = Utility.CPrefixSuffix.CreateListColumns()
        mySubjectListColumn = Utility.CSubjectContent.CreateListSubjectColumns()
        myContentListColumn = Utility.CSubjectContent.CreateListContentColumns()

        myBoxListColumn = Utility.CBox.CreateListColumns()

        myDeviceBasicInfoColumn = Utility.CDeviceBasicInfo.CreateBasicListColumns()
        myDeviceLastAccessInfoColumn = Utility.CDeviceBasicInfo.CreateLastAccessListColumns()
        myDeviceStatusInfoColumn = Utility.CDeviceBasicInfo.CreateDeviceStatusListColumns()
        myDeviceOptionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()
        ' The option and firmware-version fields are each filled by a separate call to the same
        ' CDeviceSystemInfo factory.
        myDeviceFWVersionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()
        myDeviceCounterInfoColumn = Utility.CDeviceCounterInfo.CreateListColumns()

        myRunSettingColumn = Utility.CRunSetting.CreateListColumns()
        myFingerVeinColumn = Utility.CFingerVein.CreateListColumns()

        myDomainNameListColumn = Utility.CAuthServerSetting.CreateListColumns()

        myPageNameListColumn = Utility.CSubjectContent.CreateListPageNameColumns()

    End Sub

    ''' <summary>
    ''' 曜日名取得
    ''' </summary>
    ''' <param name="intWeekDay">指定曜日</param>
    ''' <returns>曜日名</returns>
    ''' <remarks></remarks>
    Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String

        ' The index goes straight into myWeekDayName with no range check here;
        ' GetWeekDayNameByDate only ever supplies 0 to 6.
        Return myWeekDayName(intWeekDay)

    End Function

    ''' <summary>
    ''' 指定日付の曜日名を取得
    ''' </summary>
    ''' <param name="strDate">日付</param>
    ''' <returns>曜日名</returns>
    ''' <remarks></remarks>
    Public Function GetWeekDayNameByDate(ByVal strDate As String) As String

        ' IsDate guards CDate, so a string that does not parse as a date returns an empty string
        ' instead of throwing. Both follow the current culture's date rules.
        If _
              IsDate(strDate) Then

            ' Weekday with Sunday as the first day yields 1 to 7, and subtracting 1 gives a
            ' zero-based index. For example a Sunday gives 1, so index 0, and a Wednesday gives 4,
            ' so index 3.
            Return _
                GetWeekDayName(DateAndTime.Weekday(CDate(strDate), FirstDayOfWeek.Sunday) - 1)

        Else

            Return ""

        End If

    End Function
    '[ Feature ID 17991 Add Start 2012/08/14 ]

    ''' <summary>
    ''' IpfilteringのTreeを更新する
    ''' </summary>
    ''' <param name="objDeviceAdminSetting">機器管理者設定</param>
    ''' <remarks></remarks>
    Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)

        ' There is no Nothing check here, unlike UpdateListViewItem, so both IPv4 filter views
        ' must already exist in myAbstractMfpView before this is called.
        With _
            CType(myAbstractMfpView(TreeItem_IpFilterAdmission), GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting)
            ' ResetObjectToGUI loads the settings into the view before ReviewSubItem runs, and the
            ' admission view is refreshed before the rejection view.
            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With

        With _
            CType(myAbstractMfpView(TreeItem_IpFilterRejection), GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting)

            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With

    End Sub

    ''' <summary>
    ''' Mirrors UpDateIpfilteringTree for the IPv6 admission and rejection views. Both views must
    ''' already exist, and each one is reset and then reviewed, admission first.
    ''' </summary>
    Public Sub UpDateIpv6filteringTree(ByVal objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)

        With _
            CType(myAbstractMfpView(TreeItem_Ipv6FilterAdmission), GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpIPv6AdmissionSetting)
            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With
        With _
            CType(myAbstractMfpView(TreeItem_Ipv6FilterRejection), GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpIPv6RejectionSetting)

            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With

    End Sub
    '[ Feature ID 17991 Add End 2012/08/14 ]


End Class

End Namespace
