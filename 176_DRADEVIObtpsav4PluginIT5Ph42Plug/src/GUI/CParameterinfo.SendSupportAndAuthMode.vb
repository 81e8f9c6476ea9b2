' Answers yes/no questions about what a device can send and how its authentication is set up, so
' the parameter-info GUI can decide what to show, enable or offer. Each check reads the CDevice
' object graph (DeviceData for the normal configuration, DeviceDataVLAN for the VLAN copy) or a
' CAuthSetting or CAuthMode passed in, and keeps no state of its own. The IsSupport and
' IsHddInstalled checks wrap their reads in Try and turn any failure into False. The
' authentication checks have no Try, so a missing object throws to the caller. Label and Do*
' helpers come in pairs: the plain version switches on SimpleAuthenticateMode, the _MideVan
' version on the wider SimpleAuthenticateMode_MideVan enum.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Constant Field - Selected Tree Node Item Index"

#End Region

#Region "Support Function"

        Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                If strSendGroup = "" Then '共通項目以外の場合は2ndFaxサポート不可
                    ' For the empty group the answer is the device's own flag. A device reporting
                    ' support gives True for strSendGroup "", while any named group falls through
                    ' to the False below without reading the device.
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd()
                End If
                Return False
            Catch ex As Exception
                ' A broken object chain, such as a missing DeviceDetailInfo, lands here and reads
                ' as no second-fax support.
                Return False
            End Try
        End Function

        Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean
            Try

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsHddInstalled(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Reads the installed flag of the HDD loading option. If any link of the chain is
                ' missing, the exception is swallowed and the HDD counts as not installed.
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled()
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportIfax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' The answer comes straight from the device's support flags; an exception on the
                ' way gives False rather than reaching the caller.
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax()
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportSipFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    ' Three things must hold at once: fax support, SIP adapter support, and a
                    ' permanent network-fax type of exactly "SipFax". A device with the adapter
                    ' but type "IPAddressFax" gives False here and True in IsSupportIPAddressFax,
                    ' since one TypeInfo value cannot match both strings.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax = True AndAlso .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                            Return True
                        End If
                        Return False
                    End If
                    Return False
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try

                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    ' This check does not look at the SIP adapter flag. Fax support plus the type
                    ' "IPAddressFax" is enough.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                            Return True
                        End If
                        Return False
                    End If
                    Return False
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportAbbr(ByVal objProgramKey As CProgramKey, objDeviceInfo As CDevice) As Boolean
            Try
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                ' AbbrNo is held as a 1-based number in a string, so "5" picks AbbrCollection item
                ' 4. A non-numeric or out-of-range number throws, and the Catch turns it into
                ' False.
                With objDeviceInfo.DeviceData.Address.AbbrCollection.Item(CInt(strAbbrNo) - 1)
                    ' The entry's own send mode is judged with an empty send group and Nothing as
                    ' the last argument. IsSupportGroup uses the same call shape for each group
                    ' member.
                    If IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) = True Then
                        Return True
                    End If
                End With
                Return False
            Catch ex As Exception
                Return False
            End Try

        End Function

        Public Function IsSupportGroup(ByVal objProgramKey As CProgramKey, objDeviceInfo As CDevice) As Boolean
            Try
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                ' GroupAbbrNo is 1-based like AbbrNo. The With resolves the group item before the
                ' loop overwrites strAbbrNo with each member number.
                With objDeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(CInt(strAbbrNo) - 1)
                    For Each strAbbrNo In .AbbrNoList
                        ' Members are checked in list order, and the first enabled one ends the
                        ' loop. For a list {"3", "7"}, AbbrCollection items 2 and then 6 are
                        ' tested. An empty list gives False. One bad member number throws and
                        ' makes the whole result False, even if a later member would have passed.
                        If IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection.Item(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                            Return True
                        End If
                    Next
                End With
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsTrackTypePassword(ByVal objDeviceInfo As CDevice) As Boolean
            ' Only TrackPasswordOnly counts. TrackAccount and UserAuthAndTrack give False.
            ' There is no Try, so a missing object throws to the caller.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsAuthTypeServer(ByVal objDeviceInfo As CDevice, ByVal bFlg As Boolean) As Boolean
            ' bFlg decides whether the mixed type counts as server. "Server" always gives True,
            ' "DeviceAndServer" gives bFlg, and any other value, including "Device" or an empty
            ' string, gives False. With no Try, a missing Authentication chain throws to the
            ' caller.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                If bFlg = True Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        Public Function IsAuthTypeServerVLAN(ByVal objDeviceInfo As CDevice, ByVal bFlg As Boolean) As Boolean

            ' Same rules as IsAuthTypeServer, but read from the DeviceDataVLAN copy, so the two
            ' can disagree when the VLAN data carries a different AuthType.
            If objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            ElseIf objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                If bFlg Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' getter to return AuthType Value of DeviceAndServer setting
        ''' </summary>
        ''' <param name="objDeviceInfo">device data</param>
        ''' <param name="strDefault">Value of AuthType</param>
        ''' <returns>true if DeviceAndServerSetting</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeDeviceAndServerVLAN(ByVal objDeviceInfo As CDevice, ByRef strDefault As String) As Boolean

            ' strDefault is written only on the True path. On False the caller's value stays as it
            ' was, so callers should read it only after a True result.
            If objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                strDefault = objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType
                Return True
            Else
                Return False
            End If

        End Function
#Region "Setting/ Visibility options"
        ''' <summary>
        ''' check if the device setting supports io server otherwise
        ''' Has visibility options for the given default auth type
        ''' </summary>
        ''' <param name="objDeviceInfo">device data</param>
        ''' <returns>true if otherwise</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServerWithDefaultAuthType(ByVal objDeviceInfo As CDevice) As Boolean

            ' Differs from IsAuthTypeServer in how DeviceAndServer is decided: the device's
            ' DefaultAuthType takes the place of the bFlg argument.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                ' Only the exact value "Device" gives False; "Server", an empty string or any
                ' other default gives True. For example, AuthType "DeviceAndServer" with
                ' DefaultAuthType "Server" returns True.
                If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device" Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Function
#End Region
#Region "Enable/disable options"
        ''' <summary>
        ''' check if the device setting supports  DeviceAndServer
        ''' Can be disabled/ enabled for DeviceAndServer setting
        ''' </summary>
        ''' <param name="objDeviceInfo">device data</param>
        ''' <param name="strDefault">Value of AuthType</param>
        ''' <returns>true if DeviceAndServer setting</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeDeviceAndServer(ByVal objDeviceInfo As CDevice, ByRef strDefault As String) As Boolean

            ' Non-VLAN twin of IsAuthTypeDeviceAndServerVLAN. strDefault likewise stays untouched
            ' when the result is False.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                strDefault = objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType
                Return True
            Else
                Return False
            End If
        End Function
#End Region
        Public Function IsTrackOnWith(ByVal objDeviceInfo As CDevice) As Boolean

            ' Only the exact TrackType "OnWithUserAuthentication" counts, and any other track type
            ' gives False. A missing chain throws, since there is no Try.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
                Return True
            Else
                Return False
            End If

        End Function

#End Region

        ''' <summary>
        ''' <para>[機能]</para>
        ''' <para>Enable/disable the write button and the write-to-device menu item.</para>
        ''' <para>[引数]</para>
        ''' <para>blnEnabled: input parameter to enable or disable the write button and menu item</para>
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
            ' The button and the menu item are set together, so both ways of writing to the device
            ' are always in the same enabled state.
            myWriteButton.Enabled = blnEnabled
            myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled
        End Sub

        Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As CAuthSetting) As String
            Dim strReturnValue As String = ""

            ' Each simple mode maps to a resource key whose text becomes the label. UserAuth and
            ' UserAuthAndTrack use distinct keys, so the label shows whether tracking is on.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    ' なし
                    strReturnValue = CResource.GetResource("AuthModeSimple_None", "", "")
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    ' 部門管理
                    strReturnValue = CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    ' 番号認証(パスワード入力)
                    strReturnValue = CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    ' ユーザー認証
                    strReturnValue = CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    ' ユーザー認証 及び 部門管理
                    strReturnValue = CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' MiddleServer and unknown modes yield an empty label rather than a resource text.
                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    'ただしいAuthenticateModeの値が取れなかった
                    strReturnValue = ""
                Case Else
                    strReturnValue = ""
            End Select

            Return strReturnValue
        End Function

        Public Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As CAuthSetting) As String
            Dim strReturnValue As String = ""

            ' The wider enum is folded onto the same five resource keys as
            ' GetAuthModeDisplayExpression, so a caller gets the same texts from either version.
            ' For example, TrackAndServer shows the UserAuthAndTrack label.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    ' なし
                    strReturnValue = CResource.GetResource("AuthModeSimple_None", "", "")
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    ' 部門管理
                    strReturnValue = CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    ' 番号認証(パスワード入力)
                    strReturnValue = CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                ' All ID-less variants share the two plain user-auth labels.
                ' UserAuthAndTrackAndServer is grouped with the track label in
                ' the next case, not here.
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth, CAuthSetting.EAuthModeSimple_MideVan.Server, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    ' ユーザー認証
                    strReturnValue = CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    ' ユーザー認証 及び 部門管理
                    strReturnValue = CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' MiddleServer and unknown values yield an empty string, so callers must handle a blank
                ' label.
                Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    'ただしいAuthenticateModeの値が取れなかった
                    strReturnValue = ""
                Case Else
                    strReturnValue = ""
            End Select

            Return strReturnValue
        End Function

        Public Function DoAuthServerSetting(ByVal objAuthSetting As CAuthMode) As Boolean
            ' The decision uses the AuthType string alone, plus IsMiddleServerUse for "Server".
            ' "MiddleServer" and "DeviceAndExtServer" give False. "Server" gives False only when
            ' the middle server is in use. Every other value, including "Device",
            ' "DeviceAndServer" and an empty string, falls to Case Else and gives True.
            Select Case objAuthSetting.AuthType
                Case "MiddleServer"
                    Return False
                Case "DeviceAndExtServer"
                    Return False
                Case "Server"
                    If objAuthSetting.IsMiddleServerUse = True Then
                        Return False
                    Else
                        Return True
                    End If
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Only the two user-auth modes show user settings. MiddleServer and unlisted values give False.
        ''' </summary>
        Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' Pairs with DoTrackSetting: UserAuthAndTrack is the one simple mode for which both
            ' return True. UserAuth shows only user settings, and the two track modes show only
            ' track settings.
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

        ''' <summary>
        ''' Every user-auth variant, including all ID-less ones, shows user settings. Track-only
        ''' modes, None and MiddleServer do not.
        ''' </summary>
        Public Function DoUserSetting_MideVan(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' TrackAndServer returns True here as well as in DoTrackSetting_MideVan, matching its
            ' combined UserAuthAndTrack label. Server, UserAuthAndServer and UserAuthAndExtServer
            ' show user settings only.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return True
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
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Both Case lists return True. Only modes outside those six, such as MiddleServer, give False.
        ''' </summary>
        Public Function IsServerSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' This reads the detailed AuthenticateMode enum, not SimpleAuthenticateMode, so the
            ' server split comes from a different property than the one the Do*Setting helpers
            ' use.
            Select Case objAuthSetting.AuthenticateMode
                Case CAuthSetting.EAuthMode.Server, CAuthSetting.EAuthMode.ServerTrack, CAuthSetting.EAuthMode.ServerTrackWith
                    Return True
                Case CAuthSetting.EAuthMode.DeviceServer, CAuthSetting.EAuthMode.DeviceServerTrack, CAuthSetting.EAuthMode.DeviceServerTrackWith
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' The mode must be in the list and DeviceAuthMethod must be exactly "CardAuth". DeviceServer mode
        ''' always gives False, whatever the device method is.
        ''' </summary>
        Public Function DoAuthLdapServerSetting(ByVal objAuthSetting As CAuthSetting, ByVal objAuthDeviceSetting As CAuthDeviceSetting) As Boolean

            ' MiddleServer is in this list although IsServerSetting returns False for it, so a
            ' MiddleServer device with CardAuth gives True here.
            Select Case objAuthSetting.AuthenticateMode
                Case CAuthSetting.EAuthMode.Server, CAuthSetting.EAuthMode.ServerTrack, CAuthSetting.EAuthMode.ServerTrackWith, CAuthSetting.EAuthMode.DeviceServerTrack, CAuthSetting.EAuthMode.DeviceServerTrackWith, CAuthSetting.EAuthMode.MiddleServer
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
        ''' DeviceServer mode gives False even when PrintEasyAuthentication is enabled.
        ''' </summary>
        Public Function DoPrintEasyAuthentication(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' Uses the same six-mode list as DoAuthLdapServerSetting. Only the final test differs:
            ' it checks the PrintEasyAuthentication enable flag instead of the card method. For
            ' example, ServerTrack with the flag off gives False.
            Select Case objAuthSetting.AuthenticateMode
                Case CAuthSetting.EAuthMode.Server, CAuthSetting.EAuthMode.ServerTrack, CAuthSetting.EAuthMode.ServerTrackWith, CAuthSetting.EAuthMode.DeviceServerTrack, CAuthSetting.EAuthMode.DeviceServerTrackWith, CAuthSetting.EAuthMode.MiddleServer
                    If objAuthSetting.PrintEasyAuthentication.IsEnable = True Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Any mode that includes tracking gives True. UserAuth alone, None and MiddleServer give
        ''' False.
        ''' </summary>
        Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' Mirrors DoUserSetting: the user-only mode returns False here, and the two track-only
            ' modes return True.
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

        ''' <summary>
        ''' Keep these True cases in step with the UserAuthAndTrack label in
        ''' GetAuthModeDisplayExpression_MideVan. Server, UserAuthAndServer
        ''' and UserAuthAndExtServer reach Case Else and give False.
        ''' </summary>
        Public Function DoTrackSetting_MideVan(ByVal objAuthSetting As CAuthSetting) As Boolean

            ' Any enum member not listed here, including one added later, falls to Case Else and
            ' hides the track settings.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return False
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return True
                Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return False
                Case Else
                    Return False
            End Select

        End Function

    End Class
End Namespace
