' Answers yes/no questions about a device record, so the property screens can choose which send
' modes and authentication settings screens to offer. It also turns the device's authentication
' mode into a display label. The support checks read flags from the device's admin setting inside
' Try, so a Nothing anywhere on the property path gives False. The authentication checks have no
' such guard, and their exceptions reach the caller. Each check with a _MideVan twin reads
' SimpleAuthenticateMode_MideVan, a wider mode set that adds server variants, while the plain
' version reads SimpleAuthenticateMode.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.FileAccess
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.SV_417
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace GUI
    Partial Public Class CParameterInfo

#Region "機器判定関数群"
        ''' <summary>
        ''' FAX2nd 有効
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportFax2nd(ByVal objDeviceInfo As DataObjectV71.CDevice, ByVal strSendGroup As String) As Boolean
            ' The send group decides whether the device flag is consulted at all. An empty group
            ' means the device's own Fax2nd support flag is returned, and any non-empty group
            ' gives False without reading the device.
            Try

                '新センドグループでない場合，FAX2ndサポートチェックを実施
                If strSendGroup = "" Then
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd
                End If

                ' Reached only for a non-empty send group. For example, group "G1" returns False
                ' even when the device reports Fax2nd support.
                Return False

            Catch ex As Exception
                ' A Nothing device, or a missing part of the admin setting chain, is reported as
                ' no support rather than as an error.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Box有効かを返却する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportBox(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            Try
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' HDDがインストールされているか
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsHddInstalled(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            Dim blnResult As Boolean

            Try
                ' Reads the installed flag of the HDD entry in the loading options. If the device,
                ' its data or the HDD entry is missing, the exception is swallowed and the result
                ' stays False.
                blnResult = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled

            Catch ex As Exception
                blnResult = False

            End Try

            Return blnResult
        End Function

        ''' <summary>
        ''' BoxボディーサポートMFPか判定する
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks>2012.02.13 Call From FormPropertySetting FormPropertySub</remarks>
        Public Function IsSupportBoxBody(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' BoxのFiery好かを返却する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportIfax(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            Try
                ' Passes the device's Internet fax support flag through unchanged. An exception
                ' anywhere on the property path gives False.
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' SIP-FAXが有効かの判定
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks>2014.08.07 Add From FormProperySub FormPropertySetting</remarks>
        Public Function IsSupportSipFax(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' IPアドレスFAXが有効かを返却する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            Try
                Dim StCopV71 As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceAdminSetting
                ' Holds the admin setting once, so that both the FAX support flag and the
                ' permanent network fax setting are read from the same object.
                StCopV71 = objDeviceInfo.DeviceData.DeviceAdminSetting

                ' IP address fax needs two conditions: the device supports FAX, and the network
                ' fax type string is exactly "IPAddressFax". The comparison is case-sensitive
                ' string equality, so any other type string, or no FAX support, gives False.
                If StCopV71.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                    'FAXサポートの場合
                    If StCopV71.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                        Return True
                    Else
                        Return False
                    End If
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 短縮設定が有効かを返却する
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportAbbr(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, _
                                      ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean

            Try
                '宛先設定確認
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                ' AbbrNo is one-based, so abbreviation "5" reads element 4 of AbbrCollection. A
                ' non-numeric, empty or out-of-range number throws in CInt or in the indexer, and
                ' the empty Catch turns that into False.
                Dim objAbbr As DataObjectV71.Device.Address.CAbbr = objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)

                ' The abbreviation counts as supported when its stored send mode passes
                ' IsEnableSendMode, which is called with an empty send group and Nothing as its
                ' last argument.
                If IsEnableSendMode("", objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then

                    Return True
                End If
                objAbbr = Nothing

            Catch ex As Exception

            End Try

            Return False
        End Function

        Public Function IsSupportGroup(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, _
                                       ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean

            Try
                '選択されたグループ短縮の所得
                Dim strGroupAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                ' GroupAbbrNo is one-based like AbbrNo, so group "1" is element 0 of
                ' GroupAbbrCollection. A bad group number throws, ends in the Catch and gives
                ' False.
                Dim objGroupAbbr As DataObjectV71.Device.Address.CGroupAbbr = objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CInt(strGroupAbbrNo) - 1)

                'グループ短縮からの短縮番号の所得
                Dim strAbbrNo As String
                ' The group is usable as soon as one member abbreviation has an enabled send mode,
                ' and the loop returns on the first match. For example, with members "3" and "7"
                ' where only 7 is enabled, it checks 3, then 7, and returns True. An empty member
                ' list gives False. A member number that is non-numeric or out of range throws and
                ' ends the whole check with False, even when a later member would have passed.
                For Each strAbbrNo In objGroupAbbr.AbbrNoList
                    If IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                        Return True
                    End If
                Next
                objGroupAbbr = Nothing
            Catch ex As Exception

            End Try

            Return False
        End Function

#End Region

#Region " 固有文字列生成 "

        ''' <summary>
        ''' トラックモードにパスワードコードが存在する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsTrackTypePassword(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            ' There is no Try here, unlike the support checks, so a Nothing device or missing
            ' authentication data throws to the caller. Only TrackPasswordOnly returns True.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' 認証サーバー設定
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <param name="bFlg"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServer(ByVal objDeviceInfo As DataObjectV71.CDevice, _
                                         ByVal bFlg As Boolean) As Boolean
            'deviceならば、False
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                ' AuthType is compared as an exact string. No Try guards this chain, so a device
                ' without authentication data throws to the caller.
                Return True
            End If

            ' For the combined DeviceAndServer type, the caller's bFlg decides the answer, so the
            ' same device can count as server-authenticated for one caller and not for another. A
            ' plain "Server" type is True whatever bFlg is, and every other type string, such as a
            ' device-only one, is False.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                If bFlg = True Then
                    Return True
                Else
                    Return False
                End If
            End If

            Return False
        End Function


        ''' <summary>
        ''' 認証サーバー設定
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <param name="bFlg"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServerVLAN(ByVal objDeviceInfo As DataObjectV71.CDevice, _
                                         ByVal bFlg As Boolean) As Boolean
            'deviceならば、False
            If objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            End If

            ' Uses the same decision as IsAuthTypeServer, but reads DeviceDataVLAN instead of
            ' DeviceData, so the two checks can answer differently for the same device. A Nothing
            ' VLAN data object throws here.
            If objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                If bFlg = True Then
                    Return True
                Else
                    Return False
                End If

            End If

            Return False
        End Function


        ''' <summary>
        ''' 認証サーバー設定のデフォルトタイプ設定
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <param name="strDefault"></param>
        ''' <returns></returns>
        ''' <remarks>2012.10.01 Add for BTS-1439</remarks>
        Public Function IsAuthTypeDeviceAndServerVLAN(ByVal objDeviceInfo As DataObjectV71.CDevice, _
                                                      ByRef strDefault As String) As Boolean

            ' strDefault is overwritten with the default auth type only for DeviceAndServer. For
            ' any other type the method returns False and leaves the caller's strDefault exactly
            ' as it was passed in.
            If objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                strDefault = objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' deviceならば、False
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServerWithDefaultAuthType(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean

            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            End If
            ' Unlike IsAuthTypeServer, this needs no flag: for DeviceAndServer, the device's
            ' stored default auth type decides the answer.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                ' Only a default of exactly "Device" gives False. Any other default counts as
                ' server, so DeviceAndServer with default "Server" returns True.
                If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device" Then
                    Return False
                Else
                    Return True
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' 認証サーバー設定のデフォルトタイプ設定
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <param name="strDefault"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeDeviceAndServer(ByVal objDeviceInfo As DataObjectV71.CDevice, _
                                                  ByRef strDefault As String) As Boolean
            'deviceならば、False
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                ' Same contract as the VLAN version, but on DeviceData: strDefault is written only
                ' when True is returned, and is left untouched otherwise.
                strDefault = objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' 『ユーザー認証』：認証機能の設定でパスワードとJEITAカードが使用する
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsTrackOnWith(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean
            ' True only for the exact track type string "OnWithUserAuthentication". Every other
            ' value gives False, and a missing track mode throws, because no Try is used.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region " 書込みボタン制御関数 "

        ''' <summary>
        ''' 書込みボタンを使用不能にする
        ''' </summary>
        ''' <param name="blnEnabled">有効の場合、True</param>
        ''' <remarks></remarks>
        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
            'ボタンに対する設定
            myWriteButton.Enabled = blnEnabled

            'メニューに対する設定
            myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled

        End Sub

#End Region

        ''' <summary>
        ''' Form内に記載する文字列を生成します
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As String

            ' Returns either a resource string for the simple authentication mode or an empty
            ' string. Every lookup passes two empty strings as the extra CResource arguments, so
            ' only the key differs between modes.
            Dim strAuthMode As String

            '******************************************************************
            '★項目名称に誤りがないかご確認ください。
            '# 表示設定=ONの場合、数字+項目名称の表示となる。
            '# 該当コード：CaptureLibrary.CAuthSetting.GetDeviceAuthModeDisplayExpression
            '# 現在の処理（５.５までの機種）に則り変更する。
            Select Case objAuthSetting.SimpleAuthenticateMode
                ' Each mode uses the resource key of its own name.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    strAuthMode = CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    strAuthMode = CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    strAuthMode = CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    strAuthMode = CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    strAuthMode = CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

                ' MiddleServer and any unlisted mode give an empty string, so no mode text is shown for
                ' them.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    strAuthMode = ""
                Case Else
                    strAuthMode = ""
            End Select
            '******************************************************************

            Return strAuthMode

        End Function


        ''' <summary>
        ''' Form内に記載する文字列を生成します
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As String

            ' Maps the wider MideVan mode set onto the same five resource keys as
            ' GetAuthModeDisplayExpression, so each server variant is shown with the label of the
            ' plain mode it is grouped with.
            Dim strAuthMode As String

            '★項目名称に誤りがないかご確認ください。
            '# 表示設定=ONの場合、数字+項目名称の表示となる。
            '# 該当コード：CaptureLibrary.CAuthSetting.GetDeviceAuthModeDisplayExpression
            '# 現在の処理（５.５までの機種）に則り変更する。
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    strAuthMode = CResource.GetResource("AuthModeSimple_None", "", "")
                ' The case order differs from GetAuthModeDisplayExpression, but each mode maps to
                ' the same resource key there. For example, TrackPasswordOnly maps to
                ' AuthModeSimple_TrackPasswordOnly.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    strAuthMode = CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    strAuthMode = CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

                ' Plain user authentication and user authentication with a server (Server, UserAuthAndServer,
                ' UserAuthAndExtServer) all share the single user-authentication text.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth, DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    strAuthMode = CResource.GetResource("AuthModeSimple_UserAuth", "", "")

                ' Every mode that combines track account with user authentication or a server
                ' shares the user-plus-track text. For example, TrackAndServer shows the same
                ' label as UserAuthAndTrack.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer, DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    strAuthMode = CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")


                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    strAuthMode = ""
                Case Else
                    strAuthMode = ""
            End Select


            Return strAuthMode

        End Function

        ''' <summary>
        ''' 認証デバイス設定画面が使用できるか調査する
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoAuthServerSetting(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' Decides from the AuthType string whether the authentication server settings screen
            ' may be used. MiddleServer and DeviceAndExtServer block it. Server blocks it only
            ' when a middle server is in use. Every other type, including device-only and
            ' unrecognised strings, allows it.
            Select Case objAuthSetting.AuthType
                'サーバー設定
                Case "MiddleServer", "DeviceAndExtServer"
                    Return False
                Case "Server"
                    '設定されているサーバーがver401の場合，外部中継によるn段中継設定ができるので
                    '設定はできないように制御する
                    If objAuthSetting.IsMiddleServerUse Then
                        Return False
                    End If

                    Return True

                Case Else
                    Return True

            End Select
        End Function

        ''' <summary>
        ''' ユーザー設定が実施できるか返却する
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Each simple mode is listed once, so the case order carries no meaning. A mode added
            ' to EAuthModeSimple would fall to Case Else and disable the user form until it is
            ' listed.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly, _
                     DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount

                    'トラック認証の場合，選択できない
                    Return False

                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, _
                     DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack

                    'ユーザー、パスワード、JEITAトラック使用するのでユーザーフォームは表示する
                    Return True

                ' MiddleServer disables user settings here, whereas DoUserSetting_MideVan enables them for
                ' the user-authentication-with-server modes.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' ユーザー設定が実施できるか返却する(MideVan)
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoUserSetting_MideVan(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Reads the MideVan mode set rather than SimpleAuthenticateMode, so for the same
            ' setting object it can answer differently from DoUserSetting. A MideVan mode not
            ' listed here also falls to Case Else and gives False.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly

                    'トラック認証の場合，選択できない
                    Return False

                ' Every user-authentication variant, with or without a server and with or without
                ' track account, enables the user settings screen. Only None, the track-only modes
                ' and unlisted values disable it.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer

                    'ユーザー、パスワード、JEITAカード、生体且つJEITAトラック使用するのでユーザーフォームは表示する

                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' サーバー設定が実施できるか返却する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsServerSetting(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Starts as False so that only the listed modes turn it on. Uses the full
            ' AuthenticateMode enum rather than a simple one, so each track variant is named on
            ' its own. For example, DeviceServerTrack gives True, and a device-only mode falls to
            ' Case Else and gives False.
            Dim bFlg As Boolean = False

            ' Both case groups give True and differ only in the kind of server.
            Select Case objAuthSetting.AuthenticateMode
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.Server, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.ServerTrack, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.ServerTrackWith
                    bFlg = True
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.MiddleServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrack, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrackWith
                    bFlg = True
                Case Else
                    bFlg = False
            End Select

            Return bFlg
        End Function

        Public Function DoAuthLdapServerSetting( _
        ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
        ByVal objAuthDeviceSetting As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
            ' Needs both a server-based authentication mode and card authentication on the device.
            ' The six modes listed are the server modes of IsServerSetting without MiddleServer,
            ' so a middle-server setup returns False even with card authentication.
            Select Case objAuthSetting.AuthenticateMode
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.Server, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.ServerTrackWith, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.ServerTrack, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrackWith, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrack
                    ' The device auth method must equal exactly "CardAuth". For example,
                    ' DeviceServer with method "CardAuth" returns True, and DeviceServer with any
                    ' other method returns False.
                    If objAuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                        Return True
                    End If

                    Return False

                Case Else
                    Return False
            End Select
        End Function

        Public Function DoPrintEasyAuthentication( _
        ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Uses the same six server modes as DoAuthLdapServerSetting. Outside them the
            ' PrintEasyAuthentication setting is never read, so a missing one cannot throw for
            ' device-only modes.
            Select Case objAuthSetting.AuthenticateMode
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.Server, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.ServerTrackWith, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.ServerTrack, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrackWith, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrack
                    ' Inside a server mode the answer is just the enable flag of the easy print
                    ' authentication setting. A Nothing setting throws here, because no Try is
                    ' used.
                    If objAuthSetting.PrintEasyAuthentication.IsEnable = True Then
                        Return True
                    End If

                    Return False

                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' トラック認証が実施できるか返却する 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Track settings apply to password-only, track-account and user-plus-track modes.
            ' None, user-only, MiddleServer and unlisted modes return False.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None, _
                   DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    'ユーザー認証の場合、パスワードは必須項目なので設定不要
                    'ユーザーパスワードＪＩＴＥＡ１０分前
                    '認証デバイス書込み時使用しないトラックＩＤが選択されている
                    Return False

                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly, _
                         DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    'トラックＩＤの場合，トラック認証であることを明示するため必ず表示
                    Return True
                ' UserAuthAndTrack is the only simple mode for which both DoUserSetting and
                ' DoTrackSetting return True, so the user form and the track settings are offered
                ' together.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    '全文字の場合、アカウント・パスワードは入力項目
                    Return True

                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False

                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' トラック認証が実施できるか返却する 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoTrackSetting_MideVan(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Follows the same split as DoTrackSetting over the MideVan modes. Plain user
            ' authentication, with or without a server, hides the track settings, while track-only
            ' modes show them.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer

                    'ユーザー認証の場合、パスワードは必須項目なので設定不要
                    'ユーザーパスワードＪＩＴＥＡ１０分前
                    '認証デバイス書込み時使用しないトラックＩＤが選択されている

                    Return False

                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly, _
                        DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    'トラックＩＤの場合，トラック認証であることを明示するため必ず表示
                    Return True
                ' These modes return True here and also in DoUserSetting_MideVan, so both the user
                ' form and the track settings are offered for them. TrackAndServer behaves the
                ' same way.
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer, _
                    DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

                    '全文字の場合、アカウント・パスワードは入力項目
                    Return True


                ' The user-authentication-with-server modes without track account fall here and return
                ' False, while their track-account variants above return True.
                Case Else
                    Return False
            End Select

        End Function
    End Class

End Namespace
