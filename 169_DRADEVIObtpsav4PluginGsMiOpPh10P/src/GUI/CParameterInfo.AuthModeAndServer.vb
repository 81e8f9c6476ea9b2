' Answers display and input questions for a device's parameter screen by reading values from a
' loaded device data object. Support checks for IP address fax, speed dials and groups follow the
' device's fax, speed dial and group collections; any exception in them becomes False. A family of
' predicates maps the device's simple authentication mode, auth type strings and server type
' strings to yes/no decisions and display texts. Other helpers refresh child list views kept in
' myAbstractMfpView after deletions, build the list column definitions, and look up weekday,
' server type and SSL labels from lookup fields. CreateListColumn calls IsTrackTypePassword, so
' the device's authentication setting must be loaded before columns are built.
Namespace GUI
Partial Public Class CParameterInfo

    ' ------- Const ------

    ''' <summary>
    ''' <para>[説明]</para>
    '''  IPアドレスファクスのサポート可否判定プロパティ(IPアドレスFAX対応)
    ''' </summary>
    ''' <param name="objDeviceInfo">判定を行う装置インスタンス</param>
    ''' <returns>true:サポートする false:サポートしない</returns>
    ''' <remarks></remarks>
    Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As DataObjectV345.CDevice) As Boolean
        ' The whole lookup is wrapped so that any exception, such as a missing sub-object in the
        ' device data, is swallowed and the function falls through to False at the end.
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting
                ' Fax support is checked first, so when the device has no fax the network fax
                ' setting is never read and the result is False.
                If .DeviceDetailInfo.SupportFunction.IsSupportFax Then
                    ' Only the exact type string IPAddressFax gives True; any other network fax
                    ' type drops to the False below.
                    If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                        Return True
                    End If
                Else
                    Return False
                End If
                Return False
            End With
        Catch exp As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' <para>[説明]</para>
    '''  短縮のサポート可否判定プロパティ
    ''' </summary>
    ''' <param name="objProgramKey">判定を行う短縮キーインスタンス</param>
    ''' <param name="objDeviceInfo">判定を行う装置インスタンス</param>
    ''' <returns>true:サポートする false:サポートしない</returns>
    ''' <remarks></remarks>
    Public Function IsSupportAbbr(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
                                  , ByVal objDeviceInfo As DataObjectV345.CDevice _
                                  ) As Boolean
        Try
            ' AbbrNo is a string holding a 1-based speed dial number taken from the program key's
            ' address info.
            Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
            'Ver1.80 Start 短縮Noの範囲はアプリケーションでチェック
            With objDeviceInfo.DeviceData.Address
                ' The number is converted with CInt and lowered by one to index the device's speed
                ' dial collection; for example AbbrNo "5" reads AbbrCollection(4). A non-numeric
                ' string or a number outside the collection throws, and the Catch turns that into
                ' False.
                With .AbbrCollection(CInt(strAbbrNo) - 1)
                    ' The send mode tested is the one stored in the device's own speed dial entry,
                    ' not the one on the program key. The result rests wholly on IsEnableSendMode,
                    ' called with an empty first argument and Nothing as the last.
                    If IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                        Return True
                    End If
                End With
            End With
            'Ver1.80 End 短縮Noの範囲はアプリケーションでチェック
            Return False
        Catch exp As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' <para>[説明]</para>
    '''  グループ定型文のサポート可否判定プロパティ
    ''' </summary>
    ''' <param name="objProgramKey">判定を行うプログラムキーインスタンス</param>
    ''' <param name="objDeviceInfo">判定を行う装置インスタンス</param>
    ''' <returns>true:サポートする false:サポートしない</returns>
    ''' <remarks></remarks>
    Public Function IsSupportGroup(
        ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
      , ByVal objDeviceInfo As DataObjectV345.CDevice) As Boolean
        Try
            ' GroupAbbrNo is a 1-based group number; for example "2" selects
            ' GroupAbbrCollection(1). Bad or out-of-range numbers throw and end as False.
            Dim strGroupAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
            With objDeviceInfo.DeviceData.Address
                'Ver1.80 Start　グループ番号はアプリケーションでチェック
                With .GroupAbbrCollection(CInt(strGroupAbbrNo) - 1)
                    ' The group counts as supported as soon as any one member speed dial has an
                    ' enabled send mode. An empty member list skips the loop and returns False.
                    For Each strAbbrNo As String In .AbbrNoList
                        ' Each member number is also 1-based into AbbrCollection. If one member
                        ' number is bad, the exception leaves the loop, so the result is False
                        ' even when a later member would have passed.
                        If IsEnableSendMode("", _
                        objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, _
                        objDeviceInfo, Nothing) Then
                            Return True
                        End If
                    Next
                End With
                'Ver1.80 End　グループ番号はアプリケーションでチェック
            End With
            Return False
        Catch exp As Exception
        End Try
        Return False
    End Function
    'CUIupgrade'ADD START 2015.01.07
    ''' <summary>
    ''' <para>[説明]</para>
    ''' 装置が持つトラック認証種類(入力方法)がパスワード入力であるか判定
    ''' </summary>
    ''' <param name="objDeviceInfo">対象装置</param>
    ''' <returns>パスワード入力： True / パスワード入力以外： False</returns>
    ''' <remarks></remarks>
    Public Function IsTrackTypePassword(ByVal objDeviceInfo As DataObjectV345.CDevice) As Boolean
        'ADD START 2015.07.13
        'TrackType == PasswordならTrue
        If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
            ' Only TrackPasswordOnly gives True; TrackAccount, UserAuthAndTrack and every other
            ' mode give False. There is no Try here, so a Nothing device or missing sub-object
            ' throws to the caller.
            Return True
        End If
        'ADD E N D 2015.07.13

        Return False
    End Function
    'CUIUpgrade 'ADD END  2015.01.07

    ''' <summary>
    ''' <para>[説明]</para>
    ''' 装置がサーバー認証であるか判定
    ''' </summary>
    ''' <param name="objDeviceInfo">対象装置</param>
    ''' <returns>サーバー認証： True / サーバー認証以外： False</returns>
    ''' <remarks></remarks>
    Public Function IsAuthTypeServer(ByVal objDeviceInfo As DataObjectV345.CDevice) As Boolean
        ' Compares the device's stored AuthType string with Server. The overload taking a plain
        ' string makes the same test on a value that has not yet been written to a device object.
        If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' <para>[説明]</para>
    ''' 装置がCHECK ON時にトラック認証を要求するか判定
    ''' </summary>
    ''' <param name="objDeviceInfo">対象装置</param>
    ''' <returns> 要求と設定： True / 要求しないと設定：False</returns>
    ''' <remarks></remarks>
    Public Function IsTrackOnWith(ByVal objDeviceInfo As DataObjectV345.CDevice) As Boolean
        ' True only when the stored TrackType string is exactly OnWithUserAuthentication; any
        ' other value, including an empty one, gives False.
        If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' <para>[説明]</para>
    ''' 装置への書込みボタンのEnabledを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
        ' Keeps the form's write button and the device view's write menu item in the same state,
        ' so both must already exist when this is called.
        myWriteButton.Enabled = blnEnabled
        myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' <para>[説明]</para>
    ''' 認証方式の表示用文字列を返す
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As String
        ' Each known mode maps to a resource key named AuthModeSimple_ followed by the mode name.
        ' ErrorMode and any unlisted value return an empty string, so no label is shown for them.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode 'ADD 2013/10/30 openSPIPAプロファイル対応(SpecTest#6845)
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    '--------------------------------------------------------------
    ' 認証装置の認証機能が "設定する" に設定されている場合、装置の認証機能情報欄にて行う認証機能設定に必要な情報の入力が必要か否かを返す。
    ' ・ユーザー情報の設定（「認証機能-ユーザー設定」タブに相当）
    ' ・サーバー設定情報の設定（「認証機能-サーバー設定」タブに相当）
    '
    ' 戻り値 : サーバー認証（DomainNameを入力し、各種ServerInfoを設定する必要あり）
    Public Function DoAuthServerSetting(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As Boolean

        ' Only MiddleServer returns False; every other mode, including None and ErrorMode, returns
        ' True.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer 'ADD 2013/10/30 外部サーバー認証(名称変更対応)
                Return False

            Case Else
                Return True
        End Select
    End Function

    ' 認証装置の認証機能が "設定する" に設定されている場合、装置の認証機能情報欄にて行う認証機能設定に必要な情報の入力が必要か否かを返す。
    ' ・ユーザー情報の設定（「認証機能-ユーザー設定」タブに相当）
    ' ・サーバー設定情報の設定（「認証機能-サーバー設定」タブに相当）
    '
    ' 戻り値 : ユーザー認証、ユーザー認証と部門認証（ユーザー情報を設定する必要あり）
    Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As Boolean

        ' True only for UserAuth and UserAuthAndTrack, the two modes that need user records. The
        ' track-only modes, None, ErrorMode and unlisted values all give False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.None _
                , DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
                , DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return False

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth _
                 , DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode 'ADD 2013/10/30 openSPIPAプロファイル対応(SpecTest#6845)
                Return False

            Case Else
                Return False
        End Select
    End Function

    ' 認証装置の認証機能が "設定する" に設定されている場合、装置の認証機能情報欄にて行う認証機能設定に必要な情報の入力が必要か否かを返す。
    ' ・ユーザー情報の設定（「認証機能-ユーザー設定」タブに相当）
    ' ・サーバー設定情報の設定（「認証機能-サーバー設定」タブに相当）
    '
    ' 戻り値 : トラック認証、部門認証（トラック情報を設定する必要がある）
    Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As Boolean
        ' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack is
        ' therefore True here and also in DoUserSetting, so both the user and the track settings
        ' apply to it.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
                 , DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return True

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return False

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode 'ADD 2013/10/30 openSPIPAプロファイル対応(SpecTest#6845)
                Return False

            Case Else
                Return False
        End Select
    End Function

    ' 認証装置の認証機能が "設定する" に設定されている場合、装置の認証機能情報欄にて行う認証機能設定に必要な情報の入力が必要か否かを返す。
    ' ・ユーザー情報の設定（「認証機能-ユーザー設定」タブに相当）
    ' ・サーバー設定情報の設定（「認証機能-サーバー設定」タブに相当）
    '
    ' 戻り値 : ユーザー認証、ユーザー認証と部門認証、部門認証、外部サーバー認証（トラック認証以外）
    Public Function DoAuthSetting(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As Boolean

        ' False only for None, ErrorMode and MiddleServer. Unlike the other Do methods, Case Else
        ' returns True, so a mode not listed here is treated as needing the auth setting.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
                 , DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return True

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth _
                , DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode 'ADD 2013/10/30 openSPIPAプロファイル対応(SpecTest#6845)
                Return False

            Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer 'ADD 2013/10/30 外部サーバー認証(名称変更対応)
                Return False

            Case Else
                Return True
        End Select
    End Function

    '■□■外部アプリのM050起動時に表示する項目を限定するマーク■□■
    ' 装置情報を可視にする or しない
    Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

        ' The device information is shown when either the biometric or the card authentication
        ' flag is set; with neither flag it stays hidden.
        If objAuthDeviceSetting.IsBiometric OrElse objAuthDeviceSetting.IsCardAuth Then
            Return True
        End If

        Return False
    End Function

    'CUIupgrade'START ADD 2015.01.07
    ''' <summary>
    ''' <para>[説明]</para>
    ''' 認証方式の文字列によって、"サーバー認証"かどうかを返す
    ''' </summary>
    ''' <param name="strAuthType">認証方式の文字列</param>
    ''' <returns>True： サーバー認証　/ False： その他</returns>
    ''' <remarks></remarks>
    Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean
        ' Raw-string form of IsAuthTypeServer: only the exact text Server gives True, and an empty
        ' string or Nothing gives False.
        If strAuthType = "Server" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' <para>[説明]</para>
    ''' 認証方式&サーバー種類からActiveDirectoryかどうか返します。
    ''' </summary>
    ''' <param name="strAuthType">認証方式の文字列</param>
    ''' <param name="strServerType">サーバーの種類</param>
    ''' <returns>True： ActiveDirectory' / False： 他の種類 </returns>
    ''' <remarks></remarks>
    Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        ' Both the auth type and the server type must match. For example ("Server",
        ' "ActiveDirectory") gives True, but ("Local", "ActiveDirectory") gives False because the
        ' server type is ignored when the auth type is not Server.
        If strAuthType = "Server" Then
            If strServerType = "ActiveDirectory" Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function
    ''' <summary>
    ''' <para>[説明]</para>
    ''' 認証方式&サーバー種類からNDSかどうか返します。
    ''' </summary>
    ''' <param name="strAuthType">認証方式の文字列</param>
    ''' <param name="strServerType">サーバーの種類</param>
    ''' <returns>True： NDS' / False： 他の種類 </returns>
    ''' <remarks></remarks>
    Public Function IsNDS(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        ' Same two-step test as IsActiveDirectory, with the server type spelled exactly Nds.
        If strAuthType = "Server" Then
            If strServerType = "Nds" Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function
    ''' <summary>
    ''' <para>[説明]</para>
    ''' 認証方式&サーバー種類からNTLMかどうか返します。
    ''' </summary>
    ''' <param name="strAuthType">認証方式の文字列</param>
    ''' <param name="strServerType">サーバーの種類</param>
    ''' <returns>True： NTLM' / False： 他の種類 </returns>
    ''' <remarks></remarks>
    Public Function IsNTLM(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        ' Same two-step test, matching only the exact server type string Ntlm.
        If strAuthType = "Server" Then
            If strServerType = "Ntlm" Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function

    'CUIUpgrade'ADD END  2015.01.07

    ''' <summary>
    ''' <para>[説明]</para>
    ''' 短縮削除後の画面更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteSpeedDial()
        ' Deleting a speed dial refreshes view 9, which UpdateListViewItem casts to the group
        ' setting view, and also the program key view. Both keep speed dial numbers: groups in
        ' their member list and program keys in their address info.
        UpdateListViewItem(9)
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub
    ''' <summary>
    ''' <para>[説明]</para>
    ''' グループ削除後の画面更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteGroupAbbr()
        ' Only the program key view is refreshed, since program keys keep a group number in their
        ' address info.
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub
    ''' <summary>
    ''' <para>[説明]</para>
    ''' トラック削除後の画面更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteTrackAuth()
        ' View index 6 is the one that UpdateListViewItem casts to the user setting view.
        UpdateListViewItem(6)
    End Sub

    ''' <summary>
    ''' <para>[説明]</para>
    ''' 一覧画面の更新をする
    ''' </summary>
    ''' <param name="intFunctionItem">対象機能</param>
    ''' <remarks></remarks>
    Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
        ' Views that have not been opened yet are Nothing in myAbstractMfpView and are skipped, so
        ' calling this before a view exists is harmless.
        If Not myAbstractMfpView(intFunctionItem) Is Nothing Then
            ' Indices 9 and 6 are literal and must stay in line with the order in which
            ' myAbstractMfpView is filled. A wrong index makes the CType cast below throw.
            Select Case intFunctionItem
                Case 9
                    With CType(myAbstractMfpView(intFunctionItem), MdiChild.AddressSetting.MfpGroupSetting)
                        .ReDispListView()
                        .GetDataCount()
                    End With
                Case TreeItem_ProgramKeySetting
                    ' MfpProgramKeySetting: out of the build
                    CallByName(myAbstractMfpView(intFunctionItem), "ReDispListView", CallType.Method)
                    ' The count is taken after the list is redrawn, the same order used for the
                    ' group view in case 9.
                    CallByName(myAbstractMfpView(intFunctionItem), "GetDataCount", CallType.Method)
                Case 6
                    With CType(myAbstractMfpView(intFunctionItem), MdiChild.AuthSetting.MfpUserSetting)
                        ' The user view only redraws its list; unlike the other two cases, no
                        ' count is refreshed.
                        .DispListView()
                    End With
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' <para>[説明]</para>
    ''' ListColumn群を定義する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CreateListColumn(ByVal objDeviceInfo As DataObjectV345.CDevice)
        'トラック
        myTrackListColumn = Utility.CTrack.CreateListColumns(IsTrackTypePassword(objDeviceInfo))
        'ユーザー
        myUserListColumn = Utility.CUser.CreateListColumns
        '短縮登録
        myAbbrListColumn = Utility.CAbbr.CreateListColumns
        ' Group, program key, prefix/suffix, subject, content and box columns take no device
        ' input. Only the track columns above depend on the device, through IsTrackTypePassword.
        myGroupAbbrListColumn = Utility.CGroupAbbr.CreateListColumns
        myProgramKeyListColumn = Utility.CProgramKey.CreateListColumns
        myPrefixSuffixListColumn = Utility.CPrefixSuffix.CreateListColumns
        mySubjectListColumn = Utility.CSubjectContent.CreateListSubjectColumns
        myContentListColumn = Utility.CSubjectContent.CreateListContentColumns
        myBoxListColumn = Utility.CBox.CreateListColumns
        '基本情報
        myDeviceBasicInfoColumn = Utility.CDeviceBasicInfo.CreateBasicListColumns
        myDeviceLastAccessInfoColumn = Utility.CDeviceBasicInfo.CreateLastAccessListColumns
        myDeviceStatusInfoColumn = Utility.CDeviceBasicInfo.CreateDeviceStatusListColumns
        'システム情報
        myDeviceOptionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns
        ' The firmware version columns come from the same CDeviceSystemInfo.CreateListColumns call
        ' that builds the option info columns.
        myDeviceFWVersionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns
        myDeviceCounterInfoColumn = Utility.CDeviceCounterInfo.CreateListColumns
        '起動設定
        myRunSettingColumn = Utility.CRunSetting.CreateListColumns
        ' The finger vein columns are built here together with the run setting columns.
        myFingerVeinColumn = Utility.CFingerVein.CreateListColumns
        '認証サーバー設定
        myDomainNameListColumn = Utility.CAuthServerSetting.CreateListColumns

    End Sub

    ''' <summary>
    ''' 　曜日を取得する
    ''' </summary>
    ''' <param name="intWeekDay"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
        ' intWeekDay is a 0-based index straight into myWeekDayName with no range check, so
        ' callers must pass 0 to 6.
        Return myWeekDayName(intWeekDay)

    End Function

    ''' <summary>
    ''' 　曜日を取得する
    ''' </summary>
    ''' <param name="strDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
        ' IsDate guards the CDate call, so text that is not a date returns an empty string instead
        ' of throwing.
        If IsDate(strDate) Then
            ' Weekday with Sunday as the first day returns 1 to 7, and subtracting 1 gives indexes
            ' 0 to 6. For example, a Wednesday gives 4, then index 3.
            Return GetWeekDayName(Weekday(CDate(strDate), Microsoft.VisualBasic.FirstDayOfWeek.Sunday) - 1)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' IpFilterの更新
    ''' </summary>
    ''' <param name="objDeviceAdminSetting"></param>
    ''' <remarks></remarks>
    Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As DataObjectV345.Device.CDeviceAdminSetting)

        ' There is no Nothing check here, unlike UpdateListViewItem. Both IP filtering views must
        ' already exist, or the member calls on the cast view fail.
        ' MfpAdmissionSetting, MfpRejectionSetting: out of the build
        CallByName(myAbstractMfpView(TreeItem_IpFilterAdmission), "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
        ' For each view, ResetObjectToGUI with the admin setting is called before ReviewSubItem.
        ' The admission view is handled first, then the rejection view.
        CallByName(myAbstractMfpView(TreeItem_IpFilterAdmission), "ReviewSubItem", CallType.Method)

        ' The rejection view receives the same admin setting object as the admission view.
        CallByName(myAbstractMfpView(TreeItem_IpFilterRejection), "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
        CallByName(myAbstractMfpView(TreeItem_IpFilterRejection), "ReviewSubItem", CallType.Method)


    End Sub

    ''' <summary>
    ''' <para>説明</para>
    ''' ドメイン名を取得する
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDomainName(ByVal objAuthenticationServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
        With objAuthenticationServerInfo
            ' Only a registered entry yields a domain; otherwise the With block is left and an
            ' empty string is returned.
            If .IsEntry Then
                ' The domain shown depends on the server type. LDAP shows its server address, Ntlm
                ' and Ntlmv2 both show NtlmDomain, and Nds and NdsOverTcpIp both show NdsTree.
                ' Unlisted types give an empty string.
                Select Case .WhatIsMyServerType
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        Return .ActiveDirectoryInfo.ActiveDirectoryDomain
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ldap
                        Return .LdapServerInfo.ServerAddress
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Nds
                        Return .NdsInfo.NdsTree
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ntlm
                        Return .NtlmInfo.NtlmDomain
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                        Return .NtlmInfo.NtlmDomain
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp 'Ver2.0 2014/09/17 Change openLDAP認証対応(XRIT No.1207,1247)
                        Return .NdsInfo.NdsTree
                    Case Else
                        Return ""
                End Select
            End If
        End With
        Return ""
    End Function
    ''' <summary>
    ''' <para>説明</para>
    ''' サーバー名取得
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetServerName(ByVal objAuthenticationServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
        With objAuthenticationServerInfo
            If .IsEntry Then
                ' The server name is returned only for a registered entry; otherwise the result is
                ' an empty string.
                Return .ServerName
            End If
        End With
        Return ""
    End Function

    ''' <summary>
    ''' <para>説明</para>
    ''' サーバータイプ名取得
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
        With objAuthenticationServerInfo
            ' This check uses IsExist, whereas GetDomainName and GetServerName test IsEntry.
            If .IsExist Then
                ' Each of the six server types maps to a fixed position 0 to 5 in myServerType.
                ' The order of that array must match this mapping, or the wrong label is shown.
                Select Case .WhatIsMyServerType
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        Return myServerType(0)
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ldap
                        Return myServerType(1)
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Nds
                        Return myServerType(2)
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ntlm
                        Return myServerType(3)
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                        Return myServerType(4)
                    Case DataObjectV345.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp 'Ver2.0 2014/09/17 Change openLDAP認証対応(XRIT No.1207,1247)
                        Return myServerType(5)
                    Case Else
                        Return ""
                End Select
            End If
        End With
        Return ""
    End Function

    ''' <summary>
    '''  <para>[説明]</para>
    ''' SSLタイプの表示名を取得する
    ''' </summary>
    ''' <param name="strSslType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
        ' Only the three exact strings Off, SslOnly and SslBoth map to labels; anything else falls
        ' out of the Select and returns an empty string.
        Select Case strSslType
            Case "Off"
                Return myMailReceiveSmtp_SslTypeOff
            Case "SslOnly"
                Return myMailReceiveSmtp_SslTypeSslOnly
            Case "SslBoth"
                Return myMailReceiveSmtp_SslTypeSslBoth
        End Select
        Return ""
    End Function

    ''' <summary>
    '''  <para>［説明］</para>
    ''' サーバー設定の情報を入力するかどうか
    ''' </summary>
    ''' <param name="objAuthDeviceSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoServerSetting(ByVal objAuthDeviceSetting As DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
        ' True only when the device auth method is None. BiometricAuth, CardAuth and any other
        ' value give False.
        Select Case objAuthDeviceSetting.DeviceAuthMethod
            Case "None"
                Return True
            Case "BiometricAuth"
                Return False
            Case "CardAuth"
                Return False
        End Select
        Return False
    End Function

    ''' <summary>
    ''' NetwareのDefaultTree表示
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsModifiedAppleTalk() As Boolean
        Get
            ' Reports the myModifiedAppleTalk flag, which this property only reads.
            Return myModifiedAppleTalk
        End Get
    End Property

    ''' <summary>
    ''' NetwareのDefaultTree表示
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsModifiedNetware() As Boolean
        Get
            ' Reports the myModifiedNetware flag, which this property only reads.
            Return myModifiedNetware
        End Get
    End Property

    ''' <summary>
    ''' Plain read/write wrapper over myIsPrinter, with no checks or side effects.
    ''' </summary>
    Public Property IsPrinterSupport() As Boolean
        Get
            Return myIsPrinter
        End Get
        Set(ByVal value As Boolean)
            myIsPrinter = value
        End Set
    End Property

    ''' <summary>
    ''' SpeedDial and ProgramKey carry the fixed values 0 and 1, so code storing or comparing them
    ''' as integers depends on these numbers.
    ''' </summary>
    Public Enum AbbrType As Integer
        SpeedDial = 0
        ProgramKey = 1
    End Enum

    Public Enum DataEmptyStatus As Integer
        Normal = 0
        LimitOver = 1
    End Enum

    Public Enum DataExistStatus As Integer
        ExistEntryData = 0
        NoEntryData = 1
    End Enum

    ''' <summary>
    ''' Private node states Normal, Edited and OnError, numbered 0 to 2.
    ''' </summary>
    Private Enum NodeType As Integer
        Normal = 0
        Edited = 1
        OnError = 2
    End Enum

End Class
End Namespace
