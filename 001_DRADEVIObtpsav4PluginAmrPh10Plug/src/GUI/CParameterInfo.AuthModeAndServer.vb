' Answers yes/no questions about a device's configuration for the GUI: which fax and address
' features it supports, which authentication and tracking mode is set, and which settings screens
' apply to that mode. Most checks walk from the CDevice through DeviceData into admin, address or
' authentication data and compare a flag, an enum value or a fixed string. The feature checks wrap
' that walk in Try, so a missing branch reads as unsupported, while the auth-mode checks let
' exceptions reach the caller. Other members turn settings into display text, refresh list views
' that are already open, build the list column sets, and look up a system OID prefix in a sorted
' table by binary search.
#Region " Imports "

Imports DRADEVIO.bt.net.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV40.CResource
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.PluginInterface
Imports DRADEVIO.bt.psa.v4.FileImportLib
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV41
Imports DRADEVIO.bt.psa.v4.PSLibrary
Imports DRADEVIO.bt.psa.v4.DeviceImportLib
Imports DRADEVIO.bt.psa.v4.PluginAppInterface

Imports System.Text.RegularExpressions

Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.IFaxSetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AuthSetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.Network

#End Region
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.HolidaySetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.ScheduleSetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.IPv6

Namespace GUI


    Partial Public Class CParameterInfo

        ''' <summary>
        ''' No explicit values are given, so the underlying Integers follow declaration order:
        ''' Normal is 0 and LimitOver is 1.
        ''' </summary>
        Public Enum DataEmptyStatus
            Normal
            LimitOver
        End Enum

        ''' <summary>
        ''' Implicit values: SpeedDial is 0 and ProgramKey is 1, so code that stores or compares the
        ''' Integer depends on this order.
        ''' </summary>
        Public Enum AbbrType
            SpeedDial
            ProgramKey
        End Enum

        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the device's IsSupportIfax flag directly; if any object in the DeviceData chain is
        ''' Nothing, the resulting exception is caught and the device is reported as not supporting
        ''' it.
        ''' </summary>
        Public Function IsSupportIfax(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportIfax
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' All three conditions must hold: fax support, a SIP adapter, and the network fax TypeInfo
        ''' equal to "SipFax". Failing any one of them, or an exception along the chain, gives
        ''' False.
        ''' </summary>
        Public Function IsSupportSipFax(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            Try
                '20140828 TKT-1144 Start
                Dim myDeviceAdminSetting As CDeviceAdminSetting = objDeviceInfo.DeviceData.DeviceAdminSetting
                ' The nested checks short-circuit, so the network fax setting is only read once
                ' both support flags are set.
                If (myDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax) Then
                    If (myDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter) Then
                        If (myDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax") Then
                            Return True
                        End If
                        Return False
                    End If
                    Return False
                Else
                    Return False
                End If
                '20140828 TKT-1144 End
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Unlike the SIP check, no adapter flag is needed: fax support plus TypeInfo
        ''' "IPAddressFax" is enough. A device set to "SipFax" gets False here, so the two checks
        ''' cannot both be True.
        ''' </summary>
        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            Try
                Dim myDeviceAdminSetting As CDeviceAdminSetting = objDeviceInfo.DeviceData.DeviceAdminSetting
                If myDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                    If myDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                        Return True
                    End If
                    Return False
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Resolves the speed dial that a program key points to and asks IsEnableSendMode whether
        ''' its send mode is usable on this device.
        ''' </summary>
        Public Function IsSupportAbbr(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey, ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            Try
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                ' AbbrNo is a 1-based number stored as a string, so it is converted and reduced by
                ' one to index the collection. For example, "12" reads item 11. A non-numeric or
                ' out-of-range number throws, and the Catch turns that into False.
                With objDeviceInfo.DeviceData.Address.AbbrCollection.Item(CInt(strAbbrNo) - 1)
                    ' The empty first argument and Nothing last argument are passed as the neutral
                    ' values for this call; only the send mode and device decide the result.
                    If IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                        Return True
                    End If
                End With

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A group counts as supported when at least one of its member speed dials has a usable
        ''' send mode. A group with an empty AbbrNoList falls through to False.
        ''' </summary>
        Public Function IsSupportGroup(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey, ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            Try
                Dim strAbbrNo As String
                ' GroupAbbrNo is 1-based like AbbrNo, so group "3" reads item 2. Each member's
                ' AbbrNo is resolved in the same way inside the loop.
                With objDeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(CInt(objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo) - 1)
                    For Each strAbbrNo In .AbbrNoList
                        If IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection.Item(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                            ' Returns on the first usable member, so later members are not
                            ' checked, and a bad number after that point does not affect the
                            ' result.
                            Return True
                        End If
                    Next
                End With

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' There is no Try here, so a missing Authentication or AuthSetting raises
        ''' NullReferenceException in the caller instead of returning False.
        ''' </summary>
        Public Function IsTrackTypePassword(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Compares the raw AuthType string to "Server". The string overload further down applies
        ''' the same test to a value the caller already holds.
        ''' </summary>
        Public Function IsAuthTypeServer(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsTrackOnWith(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Keeps the write button and the device view's "write to device" menu item in the same
        ''' enabled state; changing only one would let the user write through the other.
        ''' </summary>
        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
            myWriteButton.Enabled = blnEnabled
            myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled

        End Sub

        ''' <summary>
        ''' Maps each simple auth mode to a localized label through resource keys named
        ''' "AuthModeSimple_" plus the mode. ErrorMode and any value not listed get an empty label.
        ''' </summary>
        Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As String
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    '2007-03-20 add................................
                    Return ""
                    '2007-03-20 add................................
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Returns False only for MiddleServer. Every listed mode and any unlisted value return
        ''' True, so a newly added enum member shows the auth server settings by default.
        ''' </summary>
        Public Function DoAuthServerSetting(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' User settings apply only when users authenticate: UserAuth or UserAuthAndTrack. The Case
        ''' Else is False, so new modes hide user settings unless they are added here.
        ''' </summary>
        Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                    '2007-03-20 add................................
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return False
                    '2007-03-20 add................................
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Track settings apply to the two track-only modes and to UserAuthAndTrack. UserAuth alone
        ''' gives False, as do ErrorMode and any unlisted value.
        ''' </summary>
        Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return False
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                    '2007-03-20 add................................
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return False
                    '2007-03-20 add................................
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Any mode with user authentication or tracking returns True. None, ErrorMode and
        ''' MiddleServer return False, but the Case Else returns True, unlike DoUserSetting and
        ''' DoTrackSetting.
        ''' </summary>
        Public Function DoAuthSetting(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                    '2007-03-20 add................................
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return False
                    '2007-03-20 add................................
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' True when either biometric or card authentication is set; OrElse skips IsCardAuth when
        ''' IsBiometric is already True.
        ''' </summary>
        Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As CAuthDeviceSetting) As Boolean
            If objAuthDeviceSetting.IsBiometric OrElse objAuthDeviceSetting.IsCardAuth Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean
            If strAuthType = "Server" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The server type only counts when the auth type is "Server". For example, ("Local",
        ''' "ActiveDirectory") returns False. IsNDS, IsNDSOverTcpip and IsNTLM follow the same
        ''' two-step rule with their own server type strings.
        ''' </summary>
        Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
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

        Public Function IsNDS(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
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

        Public Function IsNDSOverTcpip(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
            If strAuthType = "Server" Then
                If strServerType = "NdsOverTcpIp" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        Public Function IsNTLM(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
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

        ''' <summary>
        ''' Deleting a speed dial affects both the view at slot 9 and the program key view, so both
        ''' are refreshed. Deleting a group only needs the program key view.
        ''' </summary>
        Public Sub UpdateListViewByDeleteSpeedDial()
            UpdateListViewItem(9)
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        Public Sub UpdateListViewByDeleteGroupAbbr()
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        Public Sub UpdateListViewByDeleteTrackAuth()
            UpdateListViewItem(6)
        End Sub

        ''' <summary>
        ''' Refreshes a child view only if it has already been created in myAbstractMfpView; slots
        ''' that were never opened are skipped. A number not handled by the Select does nothing.
        ''' </summary>
        Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
            If myAbstractMfpView(intFunctionItem) IsNot Nothing Then
                Select Case intFunctionItem
                    Case 9
                        ' Slot 9 is cast to MfpGroupSetting, so if a different view type is stored
                        ' there, CType throws InvalidCastException.
                        With CType(myAbstractMfpView(intFunctionItem), MfpGroupSetting)
                            .ReDispListView()
                            .GetDataCount()
                        End With
                    Case 10
                        ' CObj makes the .ReDispListView and .GetDataCount calls late-bound and
                        ' resolved at run time, so a missing member fails only when the call runs.
                        With CObj(myAbstractMfpView(intFunctionItem)) ' MfpProgramKeySetting: out of the build
                            .ReDispListView()
                            .GetDataCount()
                        End With
                    Case 6
                        With CType(myAbstractMfpView(intFunctionItem), MfpUserSetting)
                            ' The user view only redisplays its list; unlike slots 9 and 10, no
                            ' data count is requested.
                            .DispListView()
                        End With
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Builds every list column set for the current device. Only the track columns depend on
        ''' the device: IsTrackTypePassword selects the password-only layout, and it throws if the
        ''' device has no auth data.
        ''' </summary>
        Public Sub CreateListColumn(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice)
            myTrackListColumn = Utility.CTrack.CreateListColumns(IsTrackTypePassword(objDeviceInfo))
            myUserListColumn = Utility.CUser.CreateListColumns()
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
            ' The option and firmware-version lists each get their own CreateListColumns call,
            ' even though both come from CDeviceSystemInfo.
            myDeviceFWVersionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()
            myDeviceCounterInfoColumn = Utility.CDeviceCounterInfo.CreateListColumns()
            myRunSettingColumn = Utility.CRunSetting.CreateListColumns()
            myFingerVeinColumn = Utility.CFingerVein.CreateListColumns()
            myDomainNameListColumn = Utility.CAuthServerSetting.CreateListColumns()
            myPageNameListColumn = Utility.CSubjectContent.CreateListPageNameColumns()
        End Sub

        ''' <summary>
        ''' intWeekDay is a 0-based index into myWeekDayName; a value outside that array throws.
        ''' </summary>
        Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
            Return myWeekDayName(intWeekDay)
        End Function

        Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
            If IsDate(strDate) Then
                ' Weekday returns 1 for Sunday through 7 for Saturday, so subtracting one maps
                ' Sunday to index 0 and Saturday to 6. Strings that IsDate rejects return an empty
                ' name.
                Return GetWeekDayName(Weekday(CDate(strDate)) - 1)
            Else
                Return ""
            End If
        End Function

        Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As CDeviceAdminSetting)
            ' Both IP filtering views are called late-bound: each reloads its controls from the
            ' admin setting and then re-evaluates its sub-items, in that order. The slots must
            ' already hold views, because a Nothing slot fails on the call.
            With CObj(myAbstractMfpView(TreeItem_IpFilterAdmission)) ' MfpAdmissionSetting: out of the build
                .ResetObjectToGUI(objDeviceAdminSetting)
                .ReviewSubItem()
            End With
            With CObj(myAbstractMfpView(TreeItem_IpFilterRejection)) ' MfpRejectionSetting: out of the build
                .ResetObjectToGUI(objDeviceAdminSetting)
                .ReviewSubItem()
            End With
        End Sub

        ''' <summary>
        ''' Returns the identifying value that fits each server type: the domain for
        ''' ActiveDirectory, the server address for LDAP, and the tree for Nds. Entries without
        ''' IsEntry, or with an unlisted type, give an empty string.
        ''' </summary>
        Public Function GetDomainName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                If .IsEntry Then
                    Select Case .WhatIsMyServerType()
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            Return .ActiveDirectoryInfo.ActiveDirectoryDomain
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.LDAP
                            Return .LdapServerInfo.ServerAddress
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.Nds
                            Return .NdsInfo.NdsTree
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            Return .NtlmInfo.NtlmDomain
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return .NtlmInfo.NtlmDomain
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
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
        ''' The name is only shown for entries marked IsEntry; otherwise the caller gets an empty
        ''' string.
        ''' </summary>
        Public Function GetServerName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                If .IsEntry Then
                    Return .ServerName
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Gated by IsExist rather than IsEntry as in GetDomainName and GetServerName. The type
        ''' enum maps to myServerType indexes 0 to 5 in the order ActiveDirectory, LDAP, Nds, Ntlm,
        ''' NdsOverTcpIp, Ntlmv2, so that array must hold six names in this order.
        ''' </summary>
        Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                If .IsExist Then
                    Select Case .WhatIsMyServerType()
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            Return myServerType(0)
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.LDAP
                            Return myServerType(1)
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.Nds
                            Return myServerType(2)
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            Return myServerType(3)
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return myServerType(4)
                        Case DataObjectV41.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            Return myServerType(5)
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Turns the three SSL type codes into their prepared display strings. Any other code,
        ''' including different capitalization under the default binary comparison, gives an empty
        ''' string.
        ''' </summary>
        Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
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

        ''' <summary>
        ''' Server settings apply only when no device-side method is set ("None"). Biometric, card
        ''' and any unknown method all return False.
        ''' </summary>
        Public Function DoServerSetting(ByVal objAuthDeviceSetting As CAuthDeviceSetting) As Boolean
            Select Case objAuthDeviceSetting.DeviceAuthMethod
                Case "None"
                    Return True
                Case "BiometricAuth"
                    Return False
                Case "CardAuth"
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' These read-only properties expose fields kept by other parts of the class; they compute
        ''' nothing here.
        ''' </summary>
        Public ReadOnly Property IsModifiedAppleTalk() As Boolean
            Get
                Return myModifiedAppleTalk
            End Get
        End Property

        Public ReadOnly Property IsModifiedNetware() As Boolean
            Get
                Return myModifiedNetware
            End Get
        End Property

        Public ReadOnly Property Prohibition() As String
            Get
                Return myProhibition
            End Get
        End Property

        Public ReadOnly Property LimitsMessage() As String
            Get
                Return myLimitsMessage
            End Get
        End Property

        Public ReadOnly Property NotLimitsMessage() As String
            Get
                Return myNotLimitsMessage
            End Get
        End Property

        ''' <summary>
        ''' Prefix/suffix needs both the system connection flag and an installed HDD. The
        ''' non-short-circuit And reads both operands, so the HDD path is always read, and a missing
        ''' object there throws and is caught as False.
        ''' </summary>
        Public Function IsSupportPrefixSuffix(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection
                    Return .IsPrefixSuffix And objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Binary search over mySysOidTblIsDonau that returns the index of an exact match or -1.
        ''' The table must be sorted ascending by the same culture-sensitive String.Compare used
        ''' below; otherwise a present key can be missed.
        ''' </summary>
        Private Shared Function Sys_BSearch(ByVal key As String) As Integer
            Dim low As Integer = 0
            Dim high As Integer = 0
            Dim pivot As Integer = 0
            Dim compareResult As Integer = 0

            ' A Nothing or empty key returns -1 before any access to the table.
            If key Is Nothing OrElse key = "" Then
                Return -1 ' Bad Parameter,.
            End If

            high = mySysOidTblIsDonau.Length - 1

            While (low <= high)
                ' CInt rounds halves to even. For a five-entry table, the first pivot is 2; if the
                ' key is greater, low becomes 3 and CInt(3.5) gives pivot 4. The pivot always lies
                ' between low and high, and each step moves low or high past it, so the loop ends.
                pivot = CInt((high + low) / 2)

                'Collation String
                compareResult = [String].Compare(key, mySysOidTblIsDonau(pivot))

                If (compareResult = 0) Then ' Match !!!
                    Return pivot
                End If

                ' A positive compare means the key sorts after the pivot entry, so the search
                ' continues in the upper half; otherwise it continues in the lower half.
                If (compareResult > 0) Then
                    low = pivot + 1
                Else
                    high = pivot - 1
                End If
            End While
            Return -1 ' No Found !!!
        End Function
        ''' <summary>
        ''' Drops the last dot-separated number of the OID and looks up the remaining prefix in the
        ''' table. For example, "a.b.c.d" is searched as "a.b.c".
        ''' </summary>
        Public Shared Function IsDonauDevice(ByVal sSysOid As String) As Boolean
            Dim sTmp As String = ""
            Dim sOidArray As String()

            sOidArray = Split(sSysOid, ".")

            'ignore last number
            If sOidArray.Length < 3 Then
                Return True
            End If

            ' Rejoins every part except the last with dots. The empty check stops a leading dot
            ' from being added before the first part.
            For i As Integer = 0 To sOidArray.Length - 2
                If sTmp = "" Then
                    sTmp = sTmp & sOidArray(i)
                Else
                    sTmp = sTmp & "." & sOidArray(i)
                End If
            Next

            ' Only an exact match of the rebuilt prefix counts, so an OID whose prefix is a longer
            ' or shorter form of a table entry returns False.
            If Sys_BSearch(sTmp) = -1 Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
