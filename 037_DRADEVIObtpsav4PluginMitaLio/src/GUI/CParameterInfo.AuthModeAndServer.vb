' Answers the device parameter screen's questions about a device: which fax and address features
' it supports, how its authentication mode maps to display text and to which setting groups are
' enabled, and which names to show for authentication servers, SSL types and week days. Most
' checks read one CDevice or settings object, compare enum values or fixed strings, and return a
' Boolean or a display string. The class also holds shared screen state: the child views in
' myAbstractMfpView, the list column sets, and the name tables used by the lookups. Views are
' refreshed only when they already exist. CreateListColumn has to run before any list that uses
' those columns is built.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AuthSetting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.DeviceAction
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library.CBaseUtils
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace GUI
    Partial Public Class CParameterInfo

#Region "よく似た機能の省略"

        ''' <summary>
        ''' Returns False for every device: the argument is never read, and the Catch branch gives
        ''' the same result.
        ''' </summary>
        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean

            Try
                Return False

            Catch ex As System.Exception
                Return False

            Finally
                'NOP
            End Try
        End Function


        Public Function IsSupportIfax(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean

            Try

                ' Reads the flag from the device's detail info. If any object along this chain is
                ' missing, the exception is caught below, so a device with incomplete admin data
                ' counts as not supporting the feature.
                Dim objNetworkFaxPermanentInf As DataObjectV401.Device.AdminSetting.DetailInfo.CSupportFunction = _
                    objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

                Return objNetworkFaxPermanentInf.IsSupportIfax

            Catch ex As System.Exception

                Return False

            Finally
                'NOP
            End Try

        End Function

        ''' <summary>
        ''' SIP fax needs all three conditions together: fax support, SIP adapter support, and the
        ''' network fax type stored as "SipFax". If any one fails, or any object in the chain is
        ''' missing, the result is False.
        ''' </summary>
        Public Function IsSupportSipFax(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean

            Try
                Dim objDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting = _
                   objDeviceInfo.DeviceData.DeviceAdminSetting

                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = True Then

                    If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True Then

                        ' The type is matched against the exact literal; any other value,
                        ' including an empty one, counts as not SIP fax.
                        If objDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                            Return True
                        Else
                            Return False
                        End If

                    Else
                        Return False
                    End If

                Else
                    Return False
                End If

            Catch ex As System.Exception
                Return False

            Finally
                'NOP
            End Try
        End Function

        ''' <summary>
        ''' Unlike the SIP check, this one ignores the adapter flag. Only fax support and a network
        ''' fax type of "IPAddressFax" are required, so the two checks cannot both be True for the
        ''' same device.
        ''' </summary>
        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean

            Try
                Dim objDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting = _
                    objDeviceInfo.DeviceData.DeviceAdminSetting

                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = True Then

                    If objDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                        Return True
                    Else
                        Return False
                    End If

                Else
                    Return False
                End If

            Catch ex As System.Exception
                Return False

            Finally
                'NOP
            End Try
        End Function

        ''' <summary>
        ''' Tells whether a program key's single address entry can be used, by looking up the
        ''' abbreviation it points to and asking IsEnableSendMode about that entry's send mode.
        ''' </summary>
        Public Function IsSupportAbbr(ByVal objProgramKey As DataObjectV401.Device.Address.CProgramKey, ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean

            Try
                Dim strAbbrNo As String
                Dim objAbbr As DataObjectV401.Device.Address.CAbbr

                strAbbrNo = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                ' AbbrNo is a 1-based number kept as text, so it is converted and shifted to a
                ' 0-based collection index; for example "3" selects item 2. Non-numeric text, "0"
                ' or a number past the end throws, and the Catch turns that into False.
                objAbbr = objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)
                If Me.IsEnableSendMode("", objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                    Return True
                Else
                    objAbbr = Nothing
                    Return False
                End If

            Catch ex As System.Exception
                Return False

            Finally
                'NOP
            End Try
        End Function

        ''' <summary>
        ''' A group counts as usable if at least one member abbreviation has a send mode that
        ''' IsEnableSendMode accepts. A group with no members returns False.
        ''' </summary>
        Public Function IsSupportGroup(ByVal objProgramKey As DataObjectV401.Device.Address.CProgramKey, ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean

            Try
                Dim strAbbrNo As String
                Dim strGroupNo As String
                Dim objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr

                strGroupNo = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                objGroupAbbr = objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CInt(strGroupNo) - 1)
                ' The loop stops at the first usable member. A member number that cannot be
                ' converted or is out of range throws and ends the whole check with False, even if
                ' a later member would have passed.
                For Each strAbbrNo In objGroupAbbr.AbbrNoList
                    If Me.IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                        Return True
                    End If
                Next

                objGroupAbbr = Nothing
                Return False

            Catch ex As System.Exception
                Return False

            Finally
                'NOP
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Unlike the feature checks above, these auth checks have no Try, so a device without
        ''' authentication data raises to the caller instead of returning False.
        ''' </summary>
        Public Function IsTrackTypePassword(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            With objDeviceInfo.DeviceData.Authentication.AuthSetting
                If .SimpleAuthenticateMode = DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                    Return True
                End If
            End With
            Return False
        End Function

        ''' <summary>
        ''' The device overload reads AuthMode.AuthType; the string overload further down applies
        ''' the same exact "Server" test to a value the caller supplies.
        ''' </summary>
        Public Function IsAuthTypeServer(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            With objDeviceInfo.DeviceData.Authentication.AuthSetting
                If .AuthMode.AuthType = "Server" Then
                    Return True
                End If
            End With
            Return False
        End Function

        Public Function IsTrackOnWith(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            With objDeviceInfo.DeviceData.Authentication.AuthSetting
                If .TrackMode.TrackType = "OnWithUserAuthentication" Then
                    Return True
                End If
            End With
            Return False
        End Function

        ''' <summary>
        ''' Keeps the write button and the device view's write menu item in the same enabled state,
        ''' so neither can write to the device while the other is disabled.
        ''' </summary>
        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
            Me.myWriteButton.Enabled = blnEnabled
            Me.myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled
        End Sub

        ''' <summary>
        ''' AuthSettingクラスのSimpleAuthenticateModeを、画面表示用の文字列にして返す
        ''' </summary>
        ''' <param name="objAuthSetting">認証設定情報を指定</param>
        ''' <returns>表示用文字列を返す</returns>
        ''' <remarks></remarks>
        Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As String
            ' MiddleServer and any value without a case get an empty string instead of a resource
            ' text, so a caller showing the result gets a blank label for them.
            Select Case objAuthSetting.SimpleAuthenticateMode
                    Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                        Return CResource.GetResource("AuthModeSimple_None", "", "")
                    Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                    Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                    Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                    Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                        Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                    Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                        Return ""
                    Case Else
                        Return ""
                End Select
        End Function

        ''' <summary>
        ''' Only ErrorMode disables server settings. Every other mode, including
        ''' unlisted ones, returns True.
        ''' </summary>
        Public Function DoAuthServerSetting(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return False
                Case Else
                    'Continue with the next
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Only UserAuth and UserAuthAndTrack enable user settings. All other listed modes, and any
        ''' value without a case, give False.
        ''' </summary>
        Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Track settings are enabled for TrackAccount, TrackPasswordOnly and UserAuthAndTrack.
        ''' UserAuthAndTrack is the one mode for which both this and DoUserSetting return True.
        ''' </summary>
        Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return False
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Unlike the other Do*Setting functions, Case Else returns True here, so a mode not listed
        ''' enables authentication settings. ErrorMode gives False here but True in
        ''' DoAuthServerSetting.
        ''' </summary>
        Public Function DoAuthSetting(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean
            ' None, MiddleServer and ErrorMode are the only values that turn authentication
            ' settings off. Every track or user mode turns them on.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Device auth info is shown when either the biometric flag or the card flag is set. With
        ''' both off, the result is False.
        ''' </summary>
        Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As DataObjectV401.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
            If objAuthDeviceSetting.IsBiometric = True OrElse objAuthDeviceSetting.IsCardAuth = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean
            If strAuthType = "Server" Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Both the auth type and the server type must match exact literals. With a non-"Server"
        ''' auth type the server type is never looked at. IsNDS, IsNDSOverTcpIp and IsNTLM below
        ''' repeat this pattern, each with its own literal.
        ''' </summary>
        Public Function IsActiveDirectory(ByVal strAuthType As String,
                                          ByVal strServerType As String) As Boolean
            If strAuthType = "Server" Then
                If strServerType = "ActiveDirectory" Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function
        Public Function IsNDS(ByVal strAuthType As String,
                              ByVal strServerType As String) As Boolean
            If strAuthType = "Server" Then
                If strServerType = "Nds" Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function
        Public Function IsNDSOverTcpip(ByVal strAuthType As String,
                              ByVal strServerType As String) As Boolean
            If strAuthType = "Server" Then
                If strServerType = "NdsOverTcpIp" Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function
        Public Function IsNTLM(ByVal strAuthType As String,
                               ByVal strServerType As String) As Boolean
            If strAuthType = "Server" Then
                If strServerType = "Ntlm" Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function
        ''' <summary>
        ''' Deleting a speed dial entry refreshes the view at index 9 and the program key view,
        ''' since both show data built from address entries.
        ''' </summary>
        Public Sub UpdateListViewByDeleteSpeedDial()
            Me.UpdateListViewItem(9)
            Me.UpdateListViewItem(Me.TreeItem_ProgramKeySetting)
        End Sub
        Public Sub UpdateListViewByDeleteGroupAbbr()
            Me.UpdateListViewItem(Me.TreeItem_ProgramKeySetting)
        End Sub
        Public Sub UpdateListViewByDeleteTrackAuth()
            Me.UpdateListViewItem(6)
        End Sub
        ''' <summary>
        ''' Refreshes one child view chosen by index. Only indices 9, 10 and 6 have a branch, and
        ''' any other index does nothing.
        ''' </summary>
        Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
            Dim objMFPGroup As GUI.MdiChild.AddressSetting.MfpGroupSetting
            Dim objMfpProgramKey As Object ' MfpProgramKeySetting: out of the build, reached late-bound
            Dim objMfpUserSetting As GUI.MdiChild.AuthSetting.MfpUserSetting

            ' A view slot is Nothing until that view has been created, so a refresh request for a
            ' view that was never opened is skipped.
            If Not Me.myAbstractMfpView(intFunctionItem) Is Nothing Then
                Select Case intFunctionItem
                    Case 9
                        objMFPGroup = CType(Me.myAbstractMfpView(intFunctionItem), GUI.MdiChild.AddressSetting.MfpGroupSetting)
                        objMFPGroup.ReDispListView()
                        objMFPGroup.GetDataCount()
                        objMFPGroup = Nothing
                    Case 10
                        objMfpProgramKey = Me.myAbstractMfpView(intFunctionItem)
                        ' These calls are resolved at run time. If the stored view lacks
                        ' ReDispListView or GetDataCount, the call throws, and since this method
                        ' has no Try the exception goes to the caller.
                        objMfpProgramKey.ReDispListView()
                        objMfpProgramKey.GetDataCount()
                        objMfpProgramKey = Nothing
                    Case 6
                        ' The user view only redraws its list; unlike the other two branches it
                        ' does not call GetDataCount.
                        objMfpUserSetting = CType(Me.myAbstractMfpView(intFunctionItem), MfpUserSetting)
                        objMfpUserSetting.DispListView()
                        objMfpUserSetting = Nothing
                End Select

            End If


        End Sub

        ''' <summary>
        ''' Builds every column set used by the screen's lists and stores them in this object's
        ''' fields. It has to run again whenever the device changes, because the track columns
        ''' depend on whether that device uses password-only tracking.
        ''' </summary>
        Public Sub CreateListColumn(ByVal objDeviceInfo As DataObjectV401.CDevice)
            Me.myTrackListColumn = CTrack.CreateListColumns(Me.IsTrackTypePassword(objDeviceInfo))
            Me.myUserListColumn = CUser.CreateListColumns()
            Me.myAbbrListColumn = CAbbr.CreateListColumns()
            Me.myGroupAbbrListColumn = CGroupAbbr.CreateListColumns()
            Me.myProgramKeyListColumn = CProgramKey.CreateListColumns()
            Me.myPrefixSuffixListColumn = CPrefixSuffix.CreateListColumns()
            Me.mySubjectListColumn = CSubjectContent.CreateListSubjectColumns()
            Me.myContentListColumn = CSubjectContent.CreateListContentColumns()
            Me.myBoxListColumn = CBox.CreateListColumns()
            Me.myDeviceBasicInfoColumn = CDeviceBasicInfo.CreateBasicListColumns()
            Me.myDeviceLastAccessInfoColumn = CDeviceBasicInfo.CreateLastAccessListColumns()
            Me.myDeviceStatusInfoColumn = CDeviceBasicInfo.CreateDeviceStatusListColumns()
            Me.myDeviceOptionInfoColumn = CDeviceSystemInfo.CreateListColumns()
            ' The option info and firmware version column fields both come from the same
            ' CDeviceSystemInfo factory.
            Me.myDeviceFWVersionInfoColumn = CDeviceSystemInfo.CreateListColumns()
            Me.myDeviceCounterInfoColumn = CDeviceCounterInfo.CreateListColumns()
            Me.myRunSettingColumn = CRunSetting.CreateListColumns()
            Me.myFingerVeinColumn = CFingerVein.CreateListColumns()
            Me.myDomainNameListColumn = CAuthServerSetting.CreateListColumns()
            Me.myPageNameListColumn = CSubjectContent.CreateListPageNameColumns()
        End Sub

        ''' <summary>
        ''' intWeekDay is a 0-based index into myWeekDayName; a value outside that table's range
        ''' throws.
        ''' </summary>
        Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
            Return Me.myWeekDayName(intWeekDay)
        End Function

        ''' <summary>
        ''' Text that IsDate rejects gives an empty string instead of an exception, so a blank or
        ''' malformed stored date shows as no day name.
        ''' </summary>
        Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
            If IsDate(strDate) Then
                ' Weekday returns 1 for Sunday through 7 for Saturday by default. Subtracting 1
                ' gives the 0-based index, so a Sunday date reads myWeekDayName(0) and a Saturday
                ' date reads myWeekDayName(6).
                Return Me.GetWeekDayName(Weekday(CDate(strDate)) - 1)
            Else
                Return ""
            End If
        End Function


        ''' <summary>
        ''' Pushes the same admin setting into both IP filtering views, admission first and then
        ''' rejection, and has each one re-check its sub items.
        ''' </summary>
        Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting)
            Dim objMfpAdmissionSetting As Object ' MfpAdmissionSetting and MfpRejectionSetting: out of the build, reached late-bound
            Dim objMfpRejectionSetting As Object



            ' There is no Nothing check here, unlike UpdateListViewItem: both views must already
            ' exist, or the late-bound call fails at run time.
            objMfpAdmissionSetting = Me.myAbstractMfpView(Me.TreeItem_IpFilterAdmission)
            objMfpAdmissionSetting.ResetObjectToGUI(objDeviceAdminSetting)
            objMfpAdmissionSetting.ReviewSubItem()
            objMfpAdmissionSetting = Nothing

            objMfpRejectionSetting = Me.myAbstractMfpView(Me.TreeItem_IpFilterRejection)
            objMfpRejectionSetting.ResetObjectToGUI(objDeviceAdminSetting)
            objMfpRejectionSetting.ReviewSubItem()
            objMfpRejectionSetting = Nothing

        End Sub
        ''' <summary>
        ''' Returns the text that identifies an entered server's domain or location. A server not
        ''' marked as entered, or a server type without a case, gives an empty string.
        ''' </summary>
        Public Function GetDomainName(ByVal objAuthenticationServerInfo As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                If .IsEntry Then
                    Select Case .WhatIsMyServerType()
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            Return .ActiveDirectoryInfo.ActiveDirectoryDomain
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Ldap
                            ' For LDAP the server address is returned in place of a domain.
                            Return .LdapServerInfo.ServerAddress
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Nds
                            Return .NdsInfo.NdsTree
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            Return .NtlmInfo.NtlmDomain
                        ' NTLM and NTLMv2 share one NtlmInfo block, and Nds and NdsOverTcpIp share
                        ' one NdsTree, so each pair returns the same field.
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            Return .NtlmInfo.NtlmDomain
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return .NdsInfo.NdsTree
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Follows the same IsEntry rule as GetDomainName: an entry that is not marked as entered
        ''' shows no server name.
        ''' </summary>
        Public Function GetServerName(ByVal objAuthenticationServerInfo As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                If .IsEntry Then
                    Return .ServerName
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Maps the server type to a fixed slot of myServerType, from 0 for ActiveDirectory through
        ''' 5 for NdsOverTcpIp. A change to that table's order changes the names shown.
        ''' </summary>
        Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                ' This test uses IsExist, while GetDomainName and GetServerName use IsEntry, so an
                ' existing but not entered server can show a type name with a blank domain and
                ' server name.
                If .IsExist Then
                    Select Case .WhatIsMyServerType()
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            Return Me.myServerType(0)
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Ldap
                            Return Me.myServerType(1)
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Nds
                            Return Me.myServerType(2)
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            Return Me.myServerType(3)
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            Return Me.myServerType(4)
                        Case DataObjectV401.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return Me.myServerType(5)
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Only the three exact SSL type strings are translated; any other value, including
        ''' Nothing, shows as empty.
        ''' </summary>
        Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
            Select Case strSslType
                Case "Off"
                    Return Me.myMailReceiveSmtp_SslTypeOff
                Case "SslOnly"
                    Return Me.myMailReceiveSmtp_SslTypeSslOnly
                Case "SslBoth"
                    Return Me.myMailReceiveSmtp_SslTypeSslBoth
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Server settings are allowed only when the device auth method is exactly "None".
        ''' Biometric, card and any other value all give False.
        ''' </summary>
        Public Function DoServerSetting(ByVal objAuthDeviceSetting As DataObjectV401.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
            Select Case objAuthDeviceSetting.DeviceAuthMethod
                Case "None"
                    Return True
                Case "BiometricAuth"
                    Return False
                Case "CardAuth"
                    Return False
                Case Else
            End Select
            Return False
        End Function


        ''' <summary>
        ''' Read-only view of the AppleTalk modified flag. The field is set elsewhere in the class.
        ''' </summary>
        Public ReadOnly Property IsModifiedAppleTalk() As Boolean
            Get
                IsModifiedAppleTalk = Me.myModifiedAppleTalk
            End Get
        End Property

        Public ReadOnly Property IsModifiedNetware() As Boolean
            Get
                IsModifiedNetware = Me.myModifiedNetware
            End Get
        End Property

        ''' <summary>
        ''' Exposes the stored prohibition text without any formatting.
        ''' </summary>
        Public ReadOnly Property Prohibition() As String
            Get
                Prohibition = Me.myProhibition
            End Get
        End Property

        Public ReadOnly Property LimitsMessage() As String
            Get
                Return Me.myLimitsMessage
            End Get
        End Property
        Public ReadOnly Property NotLimitsMessage() As String
            Get
                Return Me.myNotLimitsMessage
            End Get
        End Property

        ''' <summary>
        ''' Distinguishes speed dial entries (0) from program key entries (1) where the same code
        ''' handles both kinds of address.
        ''' </summary>
        Public Enum AbbrType As Integer
            SpeedDial = 0
            ProgramKey = 1
        End Enum

        ''' <summary>
        ''' Marks whether a data list is within its limit (0) or has gone over it (1).
        ''' </summary>
        Public Enum DataEmptyStatus As Integer
            Normal = 0
            LimitOver = 1
        End Enum

        ''' <summary>
        ''' Tells whether any entry data is present (0) or none is (1).
        ''' </summary>
        Public Enum DataExistStatus As Integer
            ExistEntryData = 0
            NoEntryData = 1
        End Enum

        ''' <summary>
        ''' Per-node display state used inside this class: unchanged (0), edited (1) or holding an
        ''' error (2).
        ''' </summary>
        Private Enum NodeType As Integer
            Normal = 0
            Edited = 1
            OnError = 2
        End Enum
    End Class

End Namespace
