' Maps authentication settings to on-screen labels and yes/no decisions that say which settings
' are editable or shown, and refreshes cached list views, column sets and IP-filter views. The
' mode checks come in two families. One reads SimpleAuthenticateMode, and the _MideVan family
' reads SimpleAuthenticateMode_MideVan, whose enum adds combined server values. Other checks read
' the detailed AuthenticateMode or compare AuthType and server-type strings. The list and
' IP-filter refreshes index the shared myAbstractMfpView collection, and CreateListColumn rebuilds
' the my*ListColumn and my*Column fields from one device. The weekday helpers resolve names
' through myWeekDayName.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Namespace GUI
    Partial Public Class CParameterInfo

        ''' *********************************************************************************
        ''' <summary>
        ''' Parameterタブ　認証方法情報の表示文字列定義
        ''' </summary>
        Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As CAuthSetting) As String
            ' Each listed simple mode returns the localized resource for the key of the same name.
            ' MiddleServer and any unlisted value return an empty string, so callers get text that
            ' shows nothing rather than an error.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    ' MiddleServer has no label of its own here and yields the same empty string
                    ' as the Case Else branch.
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' Parameterタブ　認証方法情報の表示文字列定義・MideVan
        ''' </summary>
        Public Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As CAuthSetting) As String
            ' This is the same mapping over the larger _MideVan enum. Several server variants fold
            ' into the two user-auth labels, so the label does not tell plain and server-backed
            ' modes apart.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                ' Server alone also shows the UserAuth label. These four values are exactly the
                ' ones DoUserSetting_MideVan accepts in its first True branch.
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                ' TrackAndServer has no user-auth part in its name but still shows the
                ' UserAuthAndTrack label. This set matches the second True branch of
                ' DoUserSetting_MideVan.
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer, CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Decides from the AuthType string whether authentication-server settings apply. Only two
        ''' strings refuse outright; Server refuses only when IsMiddleServerUse is set. Any other
        ''' string, including one not recognised, returns True.
        ''' </summary>
        Public Function DoAuthServerSetting(ByVal objAuthSetting As CAuthMode) As Boolean

            ' Example: AuthType "Server" with IsMiddleServerUse = False gives True, and with
            ' IsMiddleServerUse = True gives False. "DeviceAndExtServer" gives False whatever the
            ' flag.
            Select Case objAuthSetting.AuthType
                Case "MiddleServer"
                    ' ミドルのみの場合、認証サーバの設定は行わない
                    Return False
                Case "DeviceAndExtServer"
                    ' ユーザー、ミドルの同時使用の場合、認証サーバの設定は行わない
                    Return False
                Case "Server"

                    ' IsMiddleServerUse is read only in this branch, so it has no effect for any
                    ' other AuthType.
                    If objAuthSetting.IsMiddleServerUse = True Then
                        Return False
                    Else
                        Return True
                    End If

                ' This default is True, unlike most checks in this class, so a new AuthType string
                ' is treated as needing server settings until it gets its own Case.
                Case Else
                    Return True
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' Deviceタブ　デバイス機能設定表示判断
        ''' </summary>
        Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' Only the two modes that contain user authentication return True. Track-only modes,
            ' MiddleServer and unlisted values return False.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    Return False
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' Deviceタブ　デバイス機能設定表示判断
        ''' </summary>
        Public Function DoUserSetting_MideVan(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' Returns True for exactly the eight values that GetAuthModeDisplayExpression_MideVan
            ' labels as UserAuth or UserAuthAndTrack, so the shown label and this decision stay in
            ' step.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return False
                ' Server, with no UserAuth in its name, still enables the device user settings
                ' here.
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer, CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    Return False
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' 詳細認証サーバタブ　認証サーバ設定表示判断用
        ''' </summary>
        ''' <param name="objAuthSetting">認証方法情報</param>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function IsServerSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' Seven modes return True across the two Case branches: MiddleServer and the six server
            ' modes that DoAuthLdapServerSetting and DoPrintEasyAuthentication accept.
            Select Case objAuthSetting.AuthenticateMode
                ' The three Server* modes and the four MiddleServer/DeviceServer* modes are split
                ' into two branches, but both return True.
                Case Is = CAuthSetting.EAuthMode.Server _
                    , CAuthSetting.EAuthMode.ServerTrack _
                    , CAuthSetting.EAuthMode.ServerTrackWith
                    Return True
                Case CAuthSetting.EAuthMode.MiddleServer _
                    , CAuthSetting.EAuthMode.DeviceServer _
                    , CAuthSetting.EAuthMode.DeviceServerTrack _
                    , CAuthSetting.EAuthMode.DeviceServerTrackWith
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' 詳細認証サーバタブ　認証サーバ設定表示判断用
        ''' </summary>
        ''' <param name="objAuthSetting">認証方法情報</param>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function DoAuthLdapServerSetting(ByVal objAuthSetting As CAuthSetting, ByVal objAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            ' Both conditions must hold: the mode must be one of the six server modes and the
            ' device authentication method must be exactly "CardAuth".
            Select Case objAuthSetting.AuthenticateMode
                Case Is = CAuthSetting.EAuthMode.Server _
                    , CAuthSetting.EAuthMode.DeviceServer _
                    , CAuthSetting.EAuthMode.ServerTrackWith _
                    , CAuthSetting.EAuthMode.ServerTrack _
                    , CAuthSetting.EAuthMode.DeviceServerTrackWith _
                    , CAuthSetting.EAuthMode.DeviceServerTrack
                    '変更履歴のPG-Ph3.3N2に該当するため、処理を見直す。

                    If objAuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then

                        ' objAuthDeviceSetting is read only inside the server-mode branch, so for
                        ' other modes it may be Nothing without error.
                        Return True
                    Else
                        Return False
                    End If

                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' 詳細認証方法:印刷デバイス設定　カード自動認証機能設定使用有無判断用
        ''' </summary>
        ''' <param name="objAuthSetting">認証方法情報</param>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function DoPrintEasyAuthentication(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' This uses the same six server modes as DoAuthLdapServerSetting, but the second
            ' condition is the PrintEasyAuthentication enable flag instead of the card method.
            Select Case objAuthSetting.AuthenticateMode
                Case Is = CAuthSetting.EAuthMode.Server _
                    , CAuthSetting.EAuthMode.DeviceServer _
                    , CAuthSetting.EAuthMode.ServerTrackWith _
                    , CAuthSetting.EAuthMode.ServerTrack _
                    , CAuthSetting.EAuthMode.DeviceServerTrackWith _
                    , CAuthSetting.EAuthMode.DeviceServerTrack
                    ' PrintEasyAuthentication is reached only for a server mode. Example:
                    ' AuthenticateMode Server with IsEnable False returns False, and MiddleServer
                    ' returns False without reading the flag.
                    If objAuthSetting.PrintEasyAuthentication.IsEnable = True Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' Parameterタブ3　トラック機能設定表示判断用
        ''' </summary>
        ''' <param name="objAuthSetting">認証方法情報</param>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' True for the three simple modes that contain tracking: TrackAccount,
            ' TrackPasswordOnly and UserAuthAndTrack.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    Return False
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return False
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' Parameterタブ3　トラック機能設定表示判断用
        ''' </summary>
        ''' <param name="objAuthSetting">認証方法情報</param>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function DoTrackSetting_MideVan(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' True for the six _MideVan values that contain a track part. UserAuthAndServer,
            ' UserAuthAndExtServer, Server and MiddleServer are not listed, so they fall through
            ' to False.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return True
                ' UserAuth is listed only to state its False result explicitly; it would reach the
                ' same result through Case Else.
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return True
                ' TrackAndServer enables tracking here, and DoUserSetting_MideVan also enables
                ' user settings for it.
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    Return False
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' Parameterタブ3　トラック機能設定表示判断用
        ''' </summary>
        ''' <param name="objAuthSetting">認証方法情報</param>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function DoAuthSetting(ByVal objAuthSetting As CAuthSetting, ByVal objAuthMode As CAuthMode) As Boolean

            ' This reads SimpleAuthenticateMode_MideVan, as the _MideVan variant below does. Here
            ' Other returns False and any unlisted value returns True.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return True
                ' MiddleServer returns False here, whereas DoAuthSetting_MideVan returns True for
                ' it. Callers choosing between the two methods get different results for that
                ' mode.
                Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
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
                Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' Parameterタブ3　トラック機能設定表示判断用
        ''' </summary>
        ''' <param name="objAuthSetting">認証方法情報</param>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function DoAuthSetting_MideVan(ByVal objAuthSetting As CAuthSetting, ByVal objAuthMode As CAuthMode) As Boolean

            ' Every listed value except None and ErrorMode returns True, including MiddleServer.
            ' The objAuthMode argument is consulted only for values that none of these branches
            ' list.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    Return False
                Case Else
                    ' Fallback for an unlisted simple mode: the AuthType string decides. Example:
                    ' "ExtentionServer" gives False, and "Server" or any other string gives True.
                    Select Case objAuthMode.AuthType
                        Case "None"
                            Return False
                        Case "ExtentionServer"
                            Return False
                        Case Else
                            Return True
                    End Select
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' IsBioOrIdTab　バイオメトリック機能設定表示判断用
        ''' </summary>
        ''' <param name="objAuthDeviceSetting">機能セット</param>
        ''' <returns>False:非表示 True:表示</returns>
        ''' <history>
        ''' π20160229-1 バイオックス通信速度改善
        ''' </history>
        Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            ' OrElse short-circuits, so IsCardAuth is not called when IsBiometric already returns
            ' True.
            If objAuthDeviceSetting.IsBiometric() OrElse objAuthDeviceSetting.IsCardAuth() Then
                Return True
            End If

            Return False
        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' 詳細認証サーバタブ　認証サーバタイプ判断用
        ''' </summary>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean

            ' Only the exact string "Server" counts; for instance "MiddleServer" or
            ' "DeviceAndExtServer" return False.
            Select Case strAuthType
                Case "Server"
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' 詳細認証サーバタブ　ActiveDirectory判断用
        ''' </summary>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean

            ' The server type is inspected only when AuthType is "Server". Example: ("Server",
            ' "ActiveDirectory") gives True, and ("MiddleServer", "ActiveDirectory") gives False.
            Select Case strAuthType
                Case "Server"
                    Select Case strServerType
                        Case "ActiveDirectory"
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' 詳細認証サーバタブ　Ntlm判断用
        ''' </summary>
        ''' <returns>
        ''' True:設定可能
        ''' False:設定不可能
        ''' </returns>
        Public Function IsNTLM(ByVal strAuthType As String, ByVal strServerType As String) As Boolean

            ' This has the same two-level check as IsActiveDirectory with "Ntlm" as the server
            ' type, so one pair of strings can satisfy at most one of the two methods.
            Select Case strAuthType
                Case "Server"
                    Select Case strServerType
                        Case "Ntlm"
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Else
                    Return False
            End Select

        End Function

        ''' *********************************************************************************
        ''' <summary>
        ''' ListViewのUpdate
        ''' </summary>
        Public Sub UpdateListViewByDeleteSpeedDial()
            ' Refreshes view slot 9, which UpdateListViewItem treats as the group setting view,
            ' and then the program key view. Each refresh is skipped if that view has not been
            ' created.
            UpdateListViewItem(9)
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        ''' *********************************************************************************
        ''' <summary>
        ''' ListViewのUpdate
        ''' </summary>
        Public Sub UpdateListViewByDeleteGroupAbbr()
            ' Only the program key view is refreshed for this deletion; slot 9 is left as it is.
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        ''' <summary>
        ''' Refreshes slot 6, which UpdateListViewItem treats as the user setting view.
        ''' </summary>
        Public Sub UpdateListViewByDeleteTrackAuth()
            UpdateListViewItem(6)
        End Sub

        ''' *********************************************************************************
        ''' <summary>
        ''' ListViewのUpdate
        ''' </summary>
        Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
            ' A view that has not been created (Nothing in myAbstractMfpView) is skipped silently,
            ' so these refreshes are safe to call before the screen exists.
            If Me.myAbstractMfpView(intFunctionItem) IsNot Nothing Then
                ' Only 9, TreeItem_ProgramKeySetting and 6 are handled, and the branches are
                ' tested in order. Any other index with a live view does nothing.
                Select Case intFunctionItem
                    Case 9
                        ' The slot's object is converted to the concrete view type on assignment;
                        ' an object of another type in this slot would fail here at run time.
                        Dim objView As MdiChild.AddressSetting.MfpGroupSetting = Me.myAbstractMfpView(intFunctionItem)
                        objView.ReDispListView()
                        objView.GetDataCount()
                        objView = Nothing
                        Return
                    Case TreeItem_ProgramKeySetting
                        Dim objView As MdiChild.AddressSetting.MfpProgramKeySetting = Me.myAbstractMfpView(intFunctionItem)
                        objView.ReDispListView()
                        objView.GetDataCount()
                        objView = Nothing
                        Return
                    Case 6
                        ' The user view gets only DispListView; unlike the two address views, no
                        ' GetDataCount follows.
                        Dim objView As MdiChild.AuthSetting.MfpUserSetting = Me.myAbstractMfpView(intFunctionItem)
                        objView.DispListView()
                        objView = Nothing
                        Return
                End Select
            End If
        End Sub

        ''' *********************************************************************************
        ''' <summary>
        ''' ListViewのHeader作成
        ''' </summary>
        Public Sub CreateListColumn(ByVal objDeviceInfo As CDevice)

            ' The mono flag is read once and shared by the track and user column builders, which
            ' are the only ones here that take device-dependent arguments.
            Dim flgMono As Boolean = objDeviceInfo.IsMonoMachine

            ' The track columns also depend on IsTrackTypePassword for this device, so they must
            ' be rebuilt when the device changes.
            Me.myTrackListColumn = Utility.CTrack.CreateListColumns(Me.IsTrackTypePassword(objDeviceInfo), flgMono)
            ' Every assignment below replaces the previous column set, so calling this again for
            ' another device rebuilds all the stored columns.
            Me.myUserListColumn = Utility.CUser.CreateListColumns(flgMono)
            Me.myAbbrListColumn = Utility.CAbbr.CreateListColumns
            Me.myGroupAbbrListColumn = Utility.CGroupAbbr.CreateListColumns
            Me.myProgramKeyListColumn = Utility.CProgramKey.CreateListColumns
            Me.myPrefixSuffixListColumn = Utility.CPrefixSuffix.CreateListColumns
            Me.mySubjectListColumn = Utility.CSubjectContent.CreateListSubjectColumns
            Me.myContentListColumn = Utility.CSubjectContent.CreateListContentColumns

            Me.myBoxListColumn = Utility.CBox.CreateListColumns

            Me.myDeviceBasicInfoColumn = Utility.CDeviceBasicInfo.CreateBasicListColumns
            Me.myDeviceLastAccessInfoColumn = Utility.CDeviceBasicInfo.CreateLastAccessListColumns
            Me.myDeviceStatusInfoColumn = Utility.CDeviceBasicInfo.CreateDeviceStatusListColumns
            Me.myDeviceOptionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns
            ' The option info and firmware version info fields are both filled by
            ' CDeviceSystemInfo.CreateListColumns, through two separate calls.
            Me.myDeviceFWVersionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns
            Me.myDeviceCounterInfoColumn = Utility.CDeviceCounterInfo.CreateListColumns

            Me.myRunSettingColumn = Utility.CRunSetting.CreateListColumns()

            Me.myFingerVeinColumn = Utility.CFingerVein.CreateListColumns()
            Me.myDomainNameListColumn = Utility.CAuthServerSetting.CreateListColumns()
            Me.myPageNameListColumn = Utility.CSubjectContent.CreateListPageNameColumns
            Me.myAddressRangeListColumn = Utility.CAddressRange.CreateListColumns()
        End Sub

        ''' <summary>
        ''' 曜日名取得
        ''' </summary>
        ''' <param name="intWeekDay">曜日番号</param>
        ''' <returns>曜日名</returns>
        Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String

            ' There is no range check here; the index goes straight to myWeekDayName, so valid
            ' values depend on what that member holds.
            Return Me.myWeekDayName(intWeekDay)

        End Function

        ''' <summary>
        ''' 曜日名取得
        ''' </summary>
        ''' <param name="strDate">日付</param>
        ''' <returns>曜日名</returns>
        Public Function GetWeekDayNameByDate(ByVal strDate As String) As String

            ' Text that IsDate rejects returns an empty string instead of throwing from CDate.
            If IsDate(strDate) = True Then
                ' Weekday uses its default first day, Sunday, giving 1 to 7, so subtracting 1
                ' makes Sunday index 0. Example: a date falling on a Wednesday gives Weekday 4 and
                ' index 3.
                Return Me.GetWeekDayName(Weekday(CDate(strDate)) - 1)
            End If

            Return ""

        End Function

        ''' <summary>
        ''' IPフィルタリング画面のTree情報の更新処理
        ''' </summary>
        Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting)

            ' The view is held as Object, so ResetObjectToGUI and ReviewSubItem are resolved by
            ' late binding at run time. Unlike UpdateListViewItem there is no Nothing check, so
            ' both IP-filter views must already exist.
            Dim objIpadmission As Object _
                = Me.myAbstractMfpView(TreeItem_IpFilterAdmission) ' MfpAdmissionSetting: out of the build
            ' The admin setting is pushed into the view first, and ReviewSubItem is then called on
            ' that same view.
            objIpadmission.ResetObjectToGUI(objDeviceAdminSetting)
            objIpadmission.ReviewSubItem()
            objIpadmission = Nothing

            ' The rejection view gets the same two calls in the same order, on the same
            ' objDeviceAdminSetting.
            Dim objIpRejection As Object _
                = Me.myAbstractMfpView(TreeItem_IpFilterRejection) ' MfpRejectionSetting: out of the build
            objIpRejection.ResetObjectToGUI(objDeviceAdminSetting)
            objIpRejection.ReviewSubItem()
            objIpRejection = Nothing

        End Sub

    End Class

End Namespace
