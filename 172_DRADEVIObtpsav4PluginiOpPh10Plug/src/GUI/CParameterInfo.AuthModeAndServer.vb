' Helpers on the parameter-info class that the GUI screens call to decide which device settings
' apply and how to show them. Capability checks walk a CDevice's admin, address and authentication
' data. The authentication-mode predicates map the simplified auth mode to which settings groups
' are editable, and the server-info getters pick the domain, name or type label for one
' authentication server entry. The refresh entry points for bulk deletes reload only list views
' already held in myAbstractMfpView. The IP filtering refresh pushes admin settings into both
' filter screens, and several lookups read label tables kept as fields of the class.
#Region " Option Statement "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI
#End Region

Namespace GUI
    Partial Public Class CParameterInfo
#Region " メンバー変数 "

        ''' <summary>
        ''' 画面遷移を表す列挙子です。
        ''' </summary>
        ''' <remarks></remarks>
        Private Enum NodeType
            ''' <summary>
            ''' Normal, Edited and OnError are the three states the enum offers.
            ''' </summary>
            Normal
            Edited
            OnError
        End Enum

        '20090805
        ''' <summary>
        ''' リスト表示有無制御を表す列挙子です。
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum DataEmptyStatus
            'リスト表示制限なし
            Normal = 0
            'リスト表示制限あり
            LimitOver = 1
        End Enum

        '20090928
        ''' <summary>
        ''' リスト表示有無制御を表す列挙子です。
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum DataExistStatus
            'データあり
            ExistEntryData = 0
            'データなし
            NoEntryData = 1
        End Enum

        '20090918
        ''' <summary>
        ''' 短縮番号タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AbbrType
            '短縮宛先キー
            SpeedDial = 0
            'プログラムキー
            ProgramKey = 1
        End Enum

        '20081224

        '20081224

#End Region

#Region " 機能の存在判定 "

        ''' <summary>
        ''' IPアドレスファクス機能ありかを判断します。
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns>IPアドレスファクス機能ありならtrue、なしならfalseを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As DataObjectV40.CDevice) As Boolean
            ' Any failure while walking the nested admin-setting chain, such as an absent
            ' sub-object, is caught and reported as no support rather than raised to the caller.
            Try

                Dim objAdminSetting As CDeviceAdminSetting = objDeviceInfo.DeviceData.DeviceAdminSetting
                ' Fax support must be on before the network fax type is even read, so a device
                ' without fax gives False whatever its network fax setting says.
                If objAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = True Then

                    ' The type is compared as its string form, so only an exact "IPAddressFax"
                    ' text counts as IP address fax.
                    If CStr(objAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo) = "IPAddressFax" Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 短縮宛先キーにIPアドレスファクスの設定があるか判断します。
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns>短縮宛先キーにIPアドレスファクスにある場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsSupportAbbr(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey, _
                                      ByVal objDeviceInfo As DataObjectV40.CDevice) As Boolean
            Dim strAbbrNo As String
            Try
                ' The abbreviation number is held as text and is one-based, so "5" reads index 4
                ' of AbbrCollection.
                strAbbrNo = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                ' A blank or non-numeric number, or one past the end of the collection, throws
                ' here and the Catch turns it into False.
                Dim objAbbr As DataObjectV40.Device.Address.CAbbr = objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)
                ' Only the send mode of the referenced abbreviation is judged; the empty first
                ' argument and the Nothing last argument go to IsEnableSendMode as they stand, and
                ' its answer decides the result.
                If IsEnableSendMode("", objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                    Return True
                End If
                objAbbr = Nothing
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 短縮グループにIPアドレスファクスの設定があるか判断します。
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns>短縮グループにIPアドレスファクスがある場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsSupportGroup(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey, _
                                       ByVal objDeviceInfo As DataObjectV40.CDevice) As Boolean
            Dim strAbbrNo As String
            Dim strGroupAbbrNo As String
            Try
                strGroupAbbrNo = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                ' The group number is resolved the same one-based way as abbreviation numbers, so
                ' "1" reads the first entry of GroupAbbrCollection.
                Dim objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr = objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CInt(strGroupAbbrNo) - 1)
                ' The loop stops at the first member whose send mode passes. A member with a bad
                ' number throws and ends the whole check with False, even if a later member would
                ' have matched.
                For Each strAbbrNo In objGroupAbbr.AbbrNoList
                    ' Each member number in AbbrNoList is again one-based text converted with CInt
                    ' before indexing AbbrCollection.
                    If IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                        Return True
                    End If
                Next
                objGroupAbbr = Nothing
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' TrackがPassword型かを判断します。
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns>Password型の場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsTrackTypePassword(ByVal objDeviceInfo As DataObjectV40.CDevice) As Boolean
            ' Only TrackPasswordOnly counts; every other mode returns False. There is no Try here,
            ' so a missing authentication object throws to the caller.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 認証方式がサーバかどうかを判断します。
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns>サーバか場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServer(ByVal objDeviceInfo As DataObjectV40.CDevice) As Boolean
            ' An exact match on the text "Server" is needed; any other auth type text gives False.
            If (objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Track付加をONにするかを判断します。
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns>設定を行う場合true、行わない場合falseを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsTrackOnWith(ByVal objDeviceInfo As DataObjectV40.CDevice) As Boolean
            ' Only the exact text "OnWithUserAuthentication" turns the track option on; every
            ' other track type gives False.
            If (objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication") Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region " 書込ボタン制御 "

        ''' <summary>
        ''' 書込ボタン使用可否を制御します。
        ''' </summary>
        ''' <param name="blnEnabled"></param>
        ''' <remarks></remarks>
        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
            ' The write button and the write-to-device menu item are set together so the two ways
            ' to write always show the same state.
            myWriteButton.Enabled = blnEnabled
            myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled
        End Sub

#End Region

#Region " 認証モード名取得 "

        ''' <summary>
        ''' 認証モード名を取得します。
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As String
            ' ErrorMode, and any mode not listed such as MiddleServer, yields an
            ' empty display name.
            Select Case objAuthSetting.SimpleAuthenticateMode

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    ' Each mode's display name is read from the resource table under a key built
                    ' from the mode name, with the two trailing arguments passed empty.
                    Return CResource.GetResource("AuthModeSimple_None", "", "")

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return ""

                Case Else
            End Select

            Return ""
        End Function

#End Region

#Region " UserAuthパラメータ制御 "

        ''' <summary>
        ''' 認証モードに対してDefault AuthServerの設定が有効かどうかを返します
        ''' </summary>
        ''' <param name="objAuthSetting">認証設定データ</param>
        ''' <returns>有効な場合、true</returns>
        ''' <remarks></remarks>
        Public Function DoAuthServerSetting(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean
            ' Only MiddleServer switches the default server setting off. Every
            ' other mode, including ErrorMode and any added later, returns True.
            Select Case objAuthSetting.SimpleAuthenticateMode

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False

            End Select

            Return True
        End Function

        ''' <summary>
        ''' 認証モードに対して"ユーザー"の設定が有効かどうかを返します。
        ''' </summary>
        ''' <param name="objAuthSetting">認証設定データ</param>
        ''' <returns>有効な場合、true</returns>
        ''' <remarks></remarks>
        Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean
            ' User settings apply only to UserAuth and UserAuthAndTrack. MiddleServer and any mode
            ' not listed fall through to the final False.
            Select Case objAuthSetting.SimpleAuthenticateMode

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.None, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly

                    Return False

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack

                    Return True

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode

                    Return False

            End Select

            Return False
        End Function

        ''' <summary>
        ''' 認証モードに対して"Track"の設定が有効かどうかを返します。
        ''' </summary>
        ''' <param name="objAuthSetting">認証設定データ</param>
        ''' <returns>有効な場合、true</returns>
        ''' <remarks></remarks>
        Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean
            ' Track settings apply to the three modes that include tracking, so UserAuthAndTrack
            ' is True both here and in DoUserSetting.
            Select Case objAuthSetting.SimpleAuthenticateMode

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.None, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth

                    Return False

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack

                    Return True

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode

                    Return False

            End Select

            Return False
        End Function

        ''' <summary>
        ''' 認証モードに対して"認証"の設定が有効かどうかを返します。
        ''' </summary>
        ''' <param name="objAuthSetting">認証設定データ</param>
        ''' <returns>有効な場合、true</returns>
        ''' <remarks></remarks>
        Public Function DoAuthSetting(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean
            ' Unlike DoUserSetting and DoTrackSetting, an unlisted mode here ends in True, because
            ' the empty Case Else falls through to the last Return.
            Select Case objAuthSetting.SimpleAuthenticateMode

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.None

                    Return False

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, _
                     DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack

                    Return True

                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode

                    Return False

                ' MiddleServer is excluded by name so that it does not reach the True default used
                ' for other unlisted modes.
                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer

                    Return False

                Case Else

            End Select

            Return True
        End Function

#End Region

#Region " 認証サーバの設定 "

        ''' <summary>
        ''' 認証方式がサーバかどうかを判断します。
        ''' </summary>
        ''' <param name="strAuthType"></param>
        ''' <returns>サーバか場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean
            ' This string overload serves callers that hold only the auth type text rather than a
            ' whole CDevice; the match is the same exact "Server" test.
            If strAuthType = "Server" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Activie Directoryかを判断します。
        ''' </summary>
        ''' <param name="strAuthType"></param>
        ''' <param name="strServerType"></param>
        ''' <returns>Activie Directoryか場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsActiveDirectory(ByVal strAuthType As String, _
                                          ByVal strServerType As String) As Boolean
            ' The server type is looked at only when the auth type is "Server", so
            ' "ActiveDirectory" paired with any other auth type still gives False.
            If strAuthType = "Server" Then
                If strServerType = "ActiveDirectory" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' NDSかを判断します。
        ''' </summary>
        ''' <param name="strAuthType"></param>
        ''' <param name="strServerType"></param>
        ''' <returns>NDSか場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsNDS(ByVal strAuthType As String, _
                              ByVal strServerType As String) As Boolean
            ' The same two-step test as IsActiveDirectory, with "Nds" as the server type text.
            If strAuthType = "Server" Then
                If strServerType = "Nds" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' NTLMかを判断します。
        ''' </summary>
        ''' <param name="strAuthType"></param>
        ''' <param name="strServerType"></param>
        ''' <returns>NTLMか場合trueを返します。</returns>
        ''' <remarks></remarks>
        Public Function IsNTLM(ByVal strAuthType As String, _
                               ByVal strServerType As String) As Boolean
            ' The same two-step test, matching only "Ntlm"; other server type texts give False
            ' here.
            If strAuthType = "Server" Then
                If strServerType = "Ntlm" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

#End Region

#Region "ListViewを更新"
        ''' <summary>
        ''' 削除ユーティリティ後のListView更新処理のエントリーポイントです。
        ''' </summary>
        ''' <remarks>画面の状態は考慮されていません。(ココが問題！)</remarks>
        Public Sub UpdateListViewByDeleteSpeedDial()

            '--------------------------------------------------------------------------
            ' 短縮ALL削除を実行した場合、[短縮]↔[短縮グループ]間の相互関係により
            ' [短縮グループ][プログラムキー]のListViewは再度読み込みを行う必要あり
            ' 画面の状態は考慮していない点に注意。
            '--------------------------------------------------------------------------
            Call UpdateListViewItem(9)
            ' The two refreshes run one after the other and are independent; each is skipped on
            ' its own if its view slot is empty.
            Call UpdateListViewItem(CParameterInfo.TreeItem_ProgramKeySetting)
        End Sub

        ''' <summary>
        ''' 削除ユーティリティ後のListView更新処理のエントリーポイントです。
        ''' </summary>
        ''' <remarks>画面の状態は考慮されていません。(ココが問題！)</remarks>
        Public Sub UpdateListViewByDeleteGroupAbbr()
            ' 短縮グループAll削除を実行した場合、プログラムキーの変更を反映すべきはず
            Call UpdateListViewItem(CParameterInfo.TreeItem_ProgramKeySetting)
        End Sub

        ''' <summary>
        ''' 削除ユーティリティ後のListView更新処理のエントリーポイントです。
        ''' </summary>
        ''' <remarks>画面の状態は考慮されていません。(ココが問題！)</remarks>
        Public Sub UpdateListViewByDeleteTrackAuth()
            ' 認証/Track(デバイスユーザー)All削除を実行した場合、デバイスユーザーの変更を反映すべきはず
            Call UpdateListViewItem(6)
        End Sub

        ''' <summary>指定したListView更新処理を開始します。</summary>
        ''' <param name="intFunctionItem">機能</param>
        ''' <remarks></remarks>
        Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)

            ' A Nothing slot means no view object exists for that item, so there is no list to
            ' redraw and nothing is done.
            If Me.myAbstractMfpView(intFunctionItem) Is Nothing = True Then
                '未編集状態の場合
            Else
                '編集済みの場合
                Select Case intFunctionItem

                    Case 9

                        ' Slot 9 is cast to MfpGroupSetting; if it held any other type, DirectCast
                        ' would throw InvalidCastException.
                        With DirectCast(myAbstractMfpView(intFunctionItem), GUI.MdiChild.AddressSetting.MfpGroupSetting)
                            .ReDispListView()
                            ' The list is redrawn before the count is taken, so GetDataCount runs
                            ' after ReDispListView.
                            .GetDataCount()
                        End With


                    Case CParameterInfo.TreeItem_ProgramKeySetting

                        ' MfpProgramKeySetting: out of the build
                        CallByName(myAbstractMfpView(intFunctionItem), "ReDispListView", CallType.Method)
                        CallByName(myAbstractMfpView(intFunctionItem), "GetDataCount", CallType.Method)

                    Case 6

                        ' Slot 6 is cast to MfpUserSetting, and only its list is redrawn; no count
                        ' is taken for this view.
                        With DirectCast(myAbstractMfpView(intFunctionItem), GUI.MdiChild.AuthSetting.MfpUserSetting)
                            .DispListView()
                        End With

                    ' Any other item number is ignored, so a call with an unhandled number has no
                    ' effect even when its view exists.
                    Case Else

                End Select
            End If

        End Sub
#End Region

#Region "リスト生成 "

        ''' <summary>
        ''' リスト列を作成します。
        ''' </summary>
        ''' <param name="objDeviceInfo">Deviceオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub CreateListColumn(ByVal objDeviceInfo As DataObjectV40.CDevice)

            ' The track column set depends on whether the device is in track-password-only mode at
            ' the time of this call; every other column set is built without looking at the
            ' device.
            myTrackListColumn = CTrack.CreateListColumns(IsTrackTypePassword(objDeviceInfo))
            myUserListColumn = CUser.CreateListColumns()
            myAbbrListColumn = CAbbr.CreateListColumns()
            myGroupAbbrListColumn = CGroupAbbr.CreateListColumns()
            myProgramKeyListColumn = CProgramKey.CreateListColumns()
            myPrefixSuffixListColumn = CPrefixSuffix.CreateListColumns()
            mySubjectListColumn = CSubjectContent.CreateListSubjectColumns()
            myContentListColumn = CSubjectContent.CreateListContentColumns()
            myBoxListColumn = CBox.CreateListColumns()
            myDeviceBasicInfoColumn = CDeviceBasicInfo.CreateBasicListColumns()
            myDeviceLastAccessInfoColumn = CDeviceBasicInfo.CreateLastAccessListColumns()
            myDeviceStatusInfoColumn = CDeviceBasicInfo.CreateDeviceStatusListColumns()
            myDeviceOptionInfoColumn = CDeviceSystemInfo.CreateListColumns()
            ' The option and firmware-version column sets come from the same
            ' CDeviceSystemInfo.CreateListColumns call.
            myDeviceFWVersionInfoColumn = CDeviceSystemInfo.CreateListColumns()
            myDeviceCounterInfoColumn = CDeviceCounterInfo.CreateListColumns()
            myRunSettingColumn = CRunSetting.CreateListColumns()
            myFingerVeinColumn = CFingerVein.CreateListColumns()
            myDomainNameListColumn = CAuthServerSetting.CreateListColumns()

        End Sub

#End Region

#Region " 曜日名称取得 "

        ''' <summary>
        ''' 曜日名称を取得します。
        ''' </summary>
        ''' <param name="intWeekDay">曜日番号</param>
        ''' <returns>曜日名称(Sun、Mon、Tue、Wed、Thu、Fri、Sat)</returns>
        ''' <remarks></remarks>
        Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
            ' The number is used directly as an index into the weekday table, so 0 gives the first
            ' name and a number outside the table's range throws.
            Return Me.myWeekDayName(intWeekDay)
        End Function

        ''' <summary>
        ''' 曜日名称を取得します。
        ''' </summary>
        ''' <param name="strDate">日付</param>
        ''' <returns>曜日名称(Sun、Mon、Tue、Wed、Thu、Fri、Sat)</returns>
        ''' <remarks></remarks>
        Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
            If IsDate(strDate) Then
                ' By default Weekday returns 1 for Sunday through 7 for Saturday, so subtracting 1
                ' gives 0 to 6 in the Sun to Sat order. Text that IsDate rejects returns an empty
                ' string instead of throwing.
                Return GetWeekDayName(Weekday(CDate(strDate)) - 1)
            Else
                Return ""
            End If

        End Function

#End Region

#Region " Ipfiltering Tree更新呼出 "

        ''' <summary>
        ''' Ipfilteringの画面情報再表示処理呼出を行います。
        ''' </summary>
        ''' <param name="objDeviceAdminSetting">アドミン設定データオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As CDeviceAdminSetting)

            Dim objAdmisson As Object ' MfpAdmissionSetting: out of the build
            ' An empty slot yields Nothing, and the next call then throws. Both IP
            ' filtering screens must already exist in myAbstractMfpView before this is called.
            objAdmisson = myAbstractMfpView(TreeItem_IpFilterAdmission)
            ' ResetObjectToGUI loads the admin settings into the screen before ReviewSubItem runs,
            ' so the review sees the new values.
            CallByName(objAdmisson, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
            CallByName(objAdmisson, "ReviewSubItem", CallType.Method)

            objAdmisson = Nothing

            Dim objRejection As Object ' MfpRejectionSetting: out of the build
            ' The rejection screen is refreshed only after the admission screen; an exception
            ' while refreshing admission leaves rejection untouched.
            objRejection = myAbstractMfpView(TreeItem_IpFilterRejection)
            CallByName(objRejection, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
            CallByName(objRejection, "ReviewSubItem", CallType.Method)

            objRejection = Nothing


        End Sub

#End Region

#Region " Authentication Server情報取得 "
        ''' <summary>
        ''' ドメイン名を取得します
        ''' </summary>
        ''' <param name="objAuthenticationServerInfo">個々のサーバ情報</param>
        ''' <returns>ドメイン名（未設定だとからの文字列）</returns>
        ''' <remarks></remarks>
        Public Function GetDomainName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String

            With objAuthenticationServerInfo

                ' An entry that is not registered yields an empty string whatever its server type.
                If .IsEntry() = True Then

                    Select Case .WhatIsMyServerType()
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            ' What counts as the domain differs by server type: Active Directory
                            ' uses its domain, LDAP uses the server address and NDS uses the tree
                            ' name.
                            Return .ActiveDirectoryInfo.ActiveDirectoryDomain

                        Case CEnumDefine.AuthServerType.Ldap
                            Return .LdapServerInfo.ServerAddress

                        Case CEnumDefine.AuthServerType.Nds
                            Return .NdsInfo.NdsTree

                        Case CEnumDefine.AuthServerType.Ntlm
                            Return .NtlmInfo.NtlmDomain

                        ' NTLM and NTLMv2 share NtlmInfo, so both return the same domain
                        ' field.
                        Case CEnumDefine.AuthServerType.Ntlmv2
                            Return .NtlmInfo.NtlmDomain

                        Case Else
                            ' Any server type not listed gives an empty string even for a
                            ' registered entry.
                            Return ""
                    End Select

                Else
                    Return ""
                End If

            End With

        End Function

        ''' <summary>
        ''' サーバー名を取得します
        ''' </summary>
        ''' <param name="objAuthenticationServerInfo">個々のサーバ情報</param>
        ''' <returns>サーバー名（未設定の場合からの文字列）</returns>
        ''' <remarks></remarks>
        Public Function GetServerName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String

            With objAuthenticationServerInfo

                If .IsEntry() = True Then
                    ' The name is returned as stored only when IsEntry holds; otherwise the caller
                    ' gets an empty string.
                    Return .ServerName
                Else
                    Return ""
                End If

            End With

        End Function

        ''' <summary>
        ''' サーバータイプ文字列を取得します
        ''' </summary>
        ''' <param name="objAuthenticationServerInfo">個々のサーバ情報</param>
        ''' <returns>サーバータイプ文字列（未設定の場合からの文字列）</returns>
        ''' <remarks></remarks>
        Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String

            With objAuthenticationServerInfo
                ' This getter tests IsExist, while GetDomainName and GetServerName test IsEntry,
                ' so its gate is a separate condition from theirs.
                If .IsExist() = True Then
                    Select Case .WhatIsMyServerType()
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            ' myServerType is read by fixed position: 0 Active Directory, 1 LDAP,
                            ' 2 NDS, 3 NTLM and 4 NTLMv2. The table must keep that order.
                            Return myServerType(0)
                        Case CEnumDefine.AuthServerType.Ldap
                            Return myServerType(1)
                        Case CEnumDefine.AuthServerType.Nds
                            Return myServerType(2)
                        Case CEnumDefine.AuthServerType.Ntlm
                            Return myServerType(3)
                        Case CEnumDefine.AuthServerType.Ntlmv2
                            Return myServerType(4)
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With

        End Function

#End Region

#Region " メール受信設定用 "

        ''' <summary>
        ''' SMTP SSL Type文字列を取得します。
        ''' </summary>
        ''' <returns>SSL Type文字列</returns>
        ''' <remarks></remarks>
        Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
            ' The SSL type text from the device is mapped to its label field, and any other text,
            ' including an empty one, gives an empty string.
            Select Case strSslType
                Case "Off"
                    Return myMailReceiveSmtp_SslTypeOff
                Case "SslOnly"
                    Return myMailReceiveSmtp_SslTypeSslOnly
                Case "SslBoth"
                    Return myMailReceiveSmtp_SslTypeSslBoth
                Case Else
                    Return ""
            End Select
        End Function

#End Region

#Region "デバイス認証 "

        ''' <summary>
        ''' デバイス認証設定を行うか。
        ''' </summary>
        ''' <param name="objAuthDeviceSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoServerSetting(ByVal objAuthDeviceSetting As DataObjectV40.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            ' Server settings apply only when the device auth method is "None". Biometric, card
            ' and any unlisted method all give False.
            Select Case objAuthDeviceSetting.DeviceAuthMethod
                Case "None"
                    Return True
                Case "BiometricAuth"
                    Return False
                Case "CardAuth"
                    '20100304RC2 リモートパネル画面でも使用
                    'カード認証用のため設定を行わない
                    Return False
            End Select

            Return False
        End Function


#End Region

#Region "共通しないもの"

        Public ReadOnly Property IsModifiedAppleTalk() As Boolean
            Get
                ' The property only reports the AppleTalk modified flag, which is changed
                ' elsewhere in the class.
                Return myModifiedAppleTalk
            End Get
        End Property

        Public ReadOnly Property IsModifiedNetware() As Boolean
            Get
                ' The same read-only view as IsModifiedAppleTalk, over the NetWare modified flag.
                Return myModifiedNetware
            End Get
        End Property

#End Region

    End Class

End Namespace
