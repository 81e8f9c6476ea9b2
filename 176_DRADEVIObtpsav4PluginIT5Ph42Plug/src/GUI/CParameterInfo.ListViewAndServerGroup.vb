' Turns authentication setting objects into yes/no decisions and into display strings for list
' views, builds the column definitions for those lists, and asks already-open setting views to
' refresh themselves. Views are kept in myAbstractMfpView, indexed by tree item number. Most
' refresh methods look a view up there, skip it when it is Nothing, and call its methods through
' late binding (an Object variable or CallByName), so the target member must exist at run time.
' The Get* formatters all return "" when IsEntry is False; otherwise they return either a raw
' field or a label from a resource key passed through CTitle.GetItemName.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.WizardMode
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.CommonComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI
    Partial Public Class CParameterInfo

#Region " Public Function "


        ''' <summary>
        ''' Decides from the simple authentication mode whether authentication settings apply.
        ''' MiddleServer returns False here but True in DoAuthSetting_MideVan, so change the two
        ''' tables together.
        ''' </summary>
        Public Function DoAuthSetting(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting, ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As Boolean

            ' The result depends only on the simple mode value, checked case by case; this table
            ' must stay in step with the one in DoAuthSetting_MideVan.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                ' None and ErrorMode are the only listed modes that return False in both
                ' functions.
                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return False

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer

                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    Return False

                ' Any mode value not listed above returns True, so a new enum member counts as
                ' needing authentication settings unless it gets its own case.
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Differs from DoAuthSetting in two places. MiddleServer returns True here, and a mode
        ''' not listed below is decided by objAuthMode.AuthType instead of always returning True.
        ''' </summary>
        Public Function DoAuthSetting_MideVan(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting, ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As Boolean

            ' Same table as DoAuthSetting except for the MiddleServer case and the fallback below.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    Return False

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer

                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return True

                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    Return False

                ' Only a mode value missing from the list above reaches this second check, which
                ' looks at the AuthType string instead of the simple mode.
                Case Else
                    ' The strings must match exactly as written, including the spelling
                    ' "ExtentionServer". For example, AuthType "None" returns False, while
                    ' "Server" or an empty string falls to Case Else and returns True.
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

        ''' <summary>
        ''' Show/Hide Auth Device Info
        ''' </summary>
        ''' <param name="objAuthDeviceSetting"></param>
        ''' <returns></returns>
        ''' <remarks>CATR6900282</remarks>
        Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            ' Either flag is enough to show the info. Biometric False with card True gives True,
            ' and only both False hides it.
            If (objAuthDeviceSetting.IsBiometric OrElse objAuthDeviceSetting.IsCardAuth) Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean

            ' Only the exact string "Server" counts; no other auth type string returns True.
            If strAuthType = "Server" Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Both strings must match. ("Server", "Ntlm") returns False, and so does ("None",
        ''' "ActiveDirectory"), because the server type is checked only once the auth type is
        ''' "Server".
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
        ''' <summary>
        ''' Only the server type "Ntlm" matches, so ("Server", "Ntlmv2") returns False even though
        ''' GetDomainName treats Ntlmv2 the same as Ntlm.
        ''' </summary>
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
        ''' A speed dial deletion refreshes two views: index 9, which UpdateListViewItem casts to
        ''' MfpGroupSetting, and the program key view. Each refresh is skipped if that view has not
        ''' been created.
        ''' </summary>
        Public Sub UpdateListViewByDeleteSpeedDial()
            UpdateListViewItem(9)
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        ''' <summary>
        ''' Deleting a group abbreviation affects only the program key list, so the group setting
        ''' view is not refreshed here.
        ''' </summary>
        Public Sub UpdateListViewByDeleteGroupAbbr()
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        ' add VLAN New Logic MFP 2012/02  = start
        Public Sub UpdateListViewByDeleteSpeedDialVLAN()
            ' VLAN counterpart of UpdateListViewByDeleteSpeedDial, passing the VLAN tree item
            ' constants to the same dispatcher.
            UpdateListViewItem(TreeItem_GroupSettingVLAN)
            UpdateListViewItem(TreeItem_ProgramKeySettingVLAN)
        End Sub

        Public Sub UpdateListViewByDeleteGroupAbbrVLAN()
            UpdateListViewItem(TreeItem_ProgramKeySettingVLAN)
        End Sub
        ' add VLAN New Logic MFP 2012/02  = end
        Public Sub UpdateListViewByDeleteTrackAuth()
            ' Index 6 is handled in UpdateListViewItem as MfpUserSetting, which only redisplays
            ' its list and has no count refresh.
            UpdateListViewItem(6)
        End Sub

        ''' <summary>
        ''' Single dispatcher behind the UpdateListViewBy* methods. It picks the view by tree item
        ''' index, then calls that view's redisplay methods according to which case the index
        ''' matches.
        ''' </summary>
        Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)

            ' A view that was never opened has no list to refresh, so the call returns quietly
            ' instead of failing on Nothing.
            If myAbstractMfpView(intFunctionItem) Is Nothing Then
                Exit Sub
            End If

            Select Case intFunctionItem
                Case 9
                    ' DirectCast throws InvalidCastException if the view stored at index 9 is not
                    ' an MfpGroupSetting.
                    Dim objMfpGroupSetting As MdiChild.AddressSetting.MfpGroupSetting = DirectCast(myAbstractMfpView(intFunctionItem), MdiChild.AddressSetting.MfpGroupSetting)
                    ' The list is redisplayed first and the data count is refreshed after it.
                    objMfpGroupSetting.ReDispListView()
                    objMfpGroupSetting.GetDataCount()

                Case TreeItem_ProgramKeySetting
                    ' Held as Object, so ReDispListView and GetDataCount are resolved by late
                    ' binding when called, not checked at compile time.
                    Dim objMfpProgramKeySetting As Object = myAbstractMfpView(intFunctionItem)
                    objMfpProgramKeySetting.ReDispListView()
                    objMfpProgramKeySetting.GetDataCount()

                Case 6
                    Dim objMfpUserSetting As MdiChild.AuthSetting.MfpUserSetting = DirectCast(myAbstractMfpView(intFunctionItem), MdiChild.AuthSetting.MfpUserSetting)
                    objMfpUserSetting.DispListView()
            End Select

        End Sub

        Public Sub CreateListColumn(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice)

            ' Read once and passed to both the track and the user column builders, so those two
            ' lists agree on the mono setting.
            Dim isMonoMachine As Boolean = objDeviceInfo.IsMonoMachine

            ' The track columns depend on two inputs: whether the device's track type is password
            ' (from IsTrackTypePassword) and whether the machine is mono.
            myTrackListColumn = Utility.CTrack.CreateListColumns(IsTrackTypePassword(objDeviceInfo), isMonoMachine)
            ' Built from the same builder as myServerGroupInfoListColumn below, but each field
            ' gets the result of a separate call.
            myServerGroupInfoColumn = Utility.CServerGroupInfo.CreateListColumns()
            myUserListColumn = Utility.CUser.CreateListColumns(isMonoMachine)
            myAbbrListColumn = Utility.CAbbr.CreateListColumns()

            myGroupAbbrListColumn = Utility.CGroupAbbr.CreateListColumns

            myProgramKeyListColumn = Utility.CProgramKey.CreateListColumns()

            'add VLAN New Logic MFP 2012/02  = start
            'Fix bug #4600
            myUserVLANListColumn = Utility.CUser.CreateListColumns(isMonoMachine)
            'add VLAN New Logic MFP 2012/02  = end

            myPrefixSuffixListColumn = Utility.CPrefixSuffix.CreateListColumns()

            mySubjectListColumn = Utility.CSubjectContent.CreateListSubjectColumns
            myContentListColumn = Utility.CSubjectContent.CreateListContentColumns

            myBoxListColumn = Utility.CBox.CreateListColumns

            ' The basic, last access and device status column sets all come from CDeviceBasicInfo,
            ' one builder method each.
            myDeviceBasicInfoColumn = Utility.CDeviceBasicInfo.CreateBasicListColumns
            myDeviceLastAccessInfoColumn = Utility.CDeviceBasicInfo.CreateLastAccessListColumns
            myDeviceStatusInfoColumn = Utility.CDeviceBasicInfo.CreateDeviceStatusListColumns


            myDeviceOptionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()

            ' The firmware version list uses the same column builder as the option info list
            ' above.
            myDeviceFWVersionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()
            myDeviceCounterInfoColumn = Utility.CDeviceCounterInfo.CreateListColumns()

            myRunSettingColumn = Utility.CRunSetting.CreateListColumns
            myFingerVeinColumn = Utility.CFingerVein.CreateListColumns()

            ' Column sets for the authentication server lists, whose row text comes from the Get*
            ' formatters further down.
            myDomainNameListColumn = Utility.CAuthServerSetting.CreateListColumns
            myICCServerGroupInfoListColumn = Utility.CAuthICCServerGroupInfo.CreateListColumns()
            myICCServerGroupServerInfoListColumn = Utility.CAuthICCServerGroupServerInfo.CreateListColumns()
            mySimpleServerGroupInfoListColumn = Utility.CAuthSimpleServerGroupInfo.CreateListColumns()
            mySimpleServerGroupServerInfoListColumn = Utility.CAuthSimpleServerGroupServerInfo.CreateListColumns()
            myServerGroupInfoListColumn = Utility.CServerGroupInfo.CreateListColumns

            ' Page name columns come from CSubjectContent, the same source as the subject and
            ' content columns.
            myPageNameListColumn = Utility.CSubjectContent.CreateListPageNameColumns()

            myAddressRangeListColumn = Utility.CAddressRange.CreateListColumns()


        End Sub

        ''' <summary>
        ''' Plain array lookup with no range check. GetWeekDayNameByDate passes 0 for Sunday through
        ''' 6 for Saturday, so the array is expected in that order.
        ''' </summary>
        Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String

            Return myWeekDayName(intWeekDay)

        End Function

        Public Function GetWeekDayNameByDate(ByVal strDate As String) As String

            ' IsDate guards the CDate conversion, so a string that cannot be read as a date
            ' returns "" instead of throwing.
            If (IsDate(strDate) = True) Then

                ' Weekday with Sunday as the first day returns 1 to 7, and subtracting 1 gives the
                ' 0-based index. For example, a Wednesday gives Weekday 4 and index 3.
                Return GetWeekDayName(Weekday(CDate(strDate), FirstDayOfWeek.Sunday) - 1)

            Else
                Return ""

            End If

        End Function

        ''' <summary>
        ''' Unlike the distributed scan and DPWS methods, this one does not check for Nothing, so
        ''' both IP filtering views must already exist when it is called.
        ''' </summary>
        Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceAdminSetting)
            '
            Dim objMfpIPfilteringAdmission As Object = myAbstractMfpView(TreeItem_IpFilterAdmission)
            ' The admin setting is pushed into the view first, then ReviewSubItem runs on the
            ' reloaded state; both calls are late bound.
            objMfpIPfilteringAdmission.ResetObjectToGUI(objDeviceAdminSetting)
            objMfpIPfilteringAdmission.ReviewSubItem()
            '
            Dim objMfpIPfilteringRejection As Object = myAbstractMfpView(TreeItem_IpFilterRejection)
            objMfpIPfilteringRejection.ResetObjectToGUI(objDeviceAdminSetting)
            objMfpIPfilteringRejection.ReviewSubItem()

        End Sub

        ''' <summary>
        ''' IPv6 counterpart of UpDateIpfilteringTree, with the same precondition that both views
        ''' exist.
        ''' </summary>
        Public Sub UpDateIpv6filteringTree(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceAdminSetting)
            '
            Dim objMfpIpv6filteringAdmission As Object = myAbstractMfpView(TreeItem_Ipv6FilterAdmission)
            objMfpIpv6filteringAdmission.ResetObjectToGUI(objDeviceAdminSetting)
            objMfpIpv6filteringAdmission.ReviewSubItem()
            '
            Dim objMfpIpv6filteringRejection As Object = myAbstractMfpView(TreeItem_Ipv6FilterRejection)
            objMfpIpv6filteringRejection.ResetObjectToGUI(objDeviceAdminSetting)
            objMfpIpv6filteringRejection.ReviewSubItem()

        End Sub

        ''' <summary>
        ''' Only re-applies the view's control enable state, and does nothing when the view has not
        ''' been created.
        ''' </summary>
        Public Sub UpDateDistributedScanSettingTree(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceAdminSetting)

            If myAbstractMfpView(TreeItem_DistributedScan) IsNot Nothing Then
                Dim objMfpDistributedScanSetting As Object = myAbstractMfpView(TreeItem_DistributedScan)

                'Call enable/disable for Key operator's code
                objMfpDistributedScanSetting.SetControlEnable()
            End If

        End Sub

        ''' <summary>
        ''' Same pattern as UpDateDistributedScanSettingTree, applied to the DPWS extension view.
        ''' </summary>
        Public Sub UpDateDpwsExtensionSettingTree(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceAdminSetting)

            If myAbstractMfpView(TreeItem_DpwsExtension) IsNot Nothing Then
                Dim objMfpDpwsExtensionSetting As Object = myAbstractMfpView(TreeItem_DpwsExtension)

                'Call enable/disable for Key operator's code
                objMfpDpwsExtensionSetting.SetControlEnable()
            End If

        End Sub

        Public Sub UpDateAuthLdapServerSettingTree()
            If myAbstractMfpView(TreeItem_AuthLdapServerSetting) IsNot Nothing Then
                ' CallByName looks the method up by its string name at run time, so renaming
                ' Refresh2Temp in the view still compiles here but fails when this line runs.
                CallByName(myAbstractMfpView(TreeItem_AuthLdapServerSetting), "Refresh2Temp", CallType.Method)
            End If
        End Sub

        Public Sub SetEnabledAuthLdapServerSettingTree()
            If myAbstractMfpView(TreeItem_AuthLdapServerSetting) IsNot Nothing Then
                ' Same lookup as above, this time calling SetEnabled on the LDAP server view.
                CallByName(myAbstractMfpView(TreeItem_AuthLdapServerSetting), "SetEnabled", CallType.Method)
            End If
        End Sub

        Public Sub UpDatePrintEasyAuthentication()
            ' Same Refresh2Temp call by name, applied to the print easy authentication view.
            If myAbstractMfpView(TreeItem_PrintEasyAuthentication) IsNot Nothing Then
                CallByName(myAbstractMfpView(TreeItem_PrintEasyAuthentication), "Refresh2Temp", CallType.Method)
            End If
        End Sub

        Public Sub SetEnabledPrintEasyAuthentication()
            If myAbstractMfpView(TreeItem_PrintEasyAuthentication) IsNot Nothing Then
                CallByName(myAbstractMfpView(TreeItem_PrintEasyAuthentication), "SetEnabled", CallType.Method)
            End If
        End Sub


        ''' <summary>
        ''' Picks the field that serves as the domain for each server type. LDAP returns its server
        ''' address, Ntlm and Ntlmv2 share NtlmDomain, and any other type returns "".
        ''' </summary>
        Public Function GetDomainName(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String

            With objAuthenticationServerInfo
                ' An entry with IsEntry False is treated as an empty slot, so every column built
                ' from it shows "".
                If (.IsEntry) Then
                    Select Case .WhatIsMyServerType
                        Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            Return .ActiveDirectoryInfo.ActiveDirectoryDomain
                        Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.AuthServerType.LDAP
                            Return .LdapServerInfo.ServerAddress
                        Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            Return .NtlmInfo.NtlmDomain
                        Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            Return .NtlmInfo.NtlmDomain
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Same IsEntry gate as GetDomainName, returning the stored server name unchanged.
        ''' </summary>
        Public Function GetServerName(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                If (.IsEntry) Then
                    Return .ServerName
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Reads a CServerGroupInfo despite the parameter name; it returns the group name, or ""
        ''' for an empty slot.
        ''' </summary>
        Public Function GetServerGroupInfoName(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo) As String
            With objAuthenticationServerInfo
                If (.IsEntry) Then
                    Return .ServerGroupName
                Else
                    Return ""
                End If
            End With
        End Function

        Public Function GetServerGroupInfoConnectSetting(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo) As String
            With objAuthenticationServerInfo
                If (.IsEntry) Then
                    ' String.Equals compares ordinally, so only the exact value "RoundRobinEnable"
                    ' shows the enabled label. Any other value, including an empty string, shows
                    ' the disabled label.
                    If (.ServerGroupConnectSetting.Equals("RoundRobinEnable")) Then
                        ' The list shows the localized label from the resource key, not the raw
                        ' setting value.
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditServerGroup.rdoRoundRobinEnable", "", ""))
                    Else
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditServerGroup.rdoRoundRobinDisable", "", ""))
                    End If
                Else
                    Return ""
                End If
            End With

        End Function

        ''' <summary>
        ''' ICC server group counterpart of GetServerGroupInfoName.
        ''' </summary>
        Public Function GetServerGroupName(ByVal objIccServerGroupInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo) As String
            With objIccServerGroupInfo
                If (.IsEntry) Then
                    Return .ServerGroupName
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Same logic as GetServerGroupInfoConnectSetting, but the labels come from the
        ''' FEditIccServerGroup resource keys.
        ''' </summary>
        Public Function GetServerGroupConnectSetting(ByVal objIccServerGroupInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo) As String
            With objIccServerGroupInfo
                If (.IsEntry) Then
                    If (.ServerGroupConnectSetting.Equals("RoundRobinEnable")) Then
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroup.rdoRoundRobinEnable", "", ""))
                    Else
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroup.rdoRoundRobinDisable", "", ""))
                    End If
                Else
                    Return ""
                End If
            End With
        End Function

        Public Function GetServerKind(ByVal objIccServerGroupServerInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo) As String
            With objIccServerGroupServerInfo
                If (.IsEntry) Then
                    ' Only the exact value "Other" gets the Other label; every other value,
                    ' including an empty one, gets the WinServer label.
                    If (.ServerKind.Equals("Other")) Then
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroupServer.grpServerKind.rdoOther", "", ""))
                    Else
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroupServer.grpServerKind.rdoWinServer", "", ""))
                    End If
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Simple server group counterpart of GetServerGroupName.
        ''' </summary>
        Public Function GetSimpleServerGroupName(ByVal objSimpleServerGroupInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo) As String
            With objSimpleServerGroupInfo
                If (.IsEntry) Then
                    Return .ServerGroupName
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Returns the ICC server address as stored, without formatting, or "" for an empty slot.
        ''' </summary>
        Public Function GetServerAddress(ByVal objIccServerGroupServerInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo) As String
            With objIccServerGroupServerInfo
                If (.IsEntry) Then
                    Return .ServerAddress
                Else
                    Return ""
                End If
            End With
        End Function

        ''' <summary>
        ''' Same two-label choice as the other connect setting formatters, using the
        ''' FEditSimpleServerGroup resource keys.
        ''' </summary>
        Public Function GetSimpleServerGroupConnectSetting(ByVal objSimpleServerGroupInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo) As String
            With objSimpleServerGroupInfo
                If (.IsEntry) Then
                    If (.ServerGroupConnectSetting.Equals("RoundRobinEnable")) Then
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroup.rdoRoundRobinEnable", "", ""))
                    Else
                        Return UserComponent.CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroup.rdoRoundRobinDisable", "", ""))
                    End If
                Else
                    Return ""
                End If
            End With
        End Function
#End Region

    End Class

End Namespace
