' Provides helpers that CParameterInfo's settings screens call for four jobs: deciding whether
' authentication items apply, refreshing or enabling views held in myAbstractMfpView, building
' list-column definitions, and turning authentication server records into display text. The mode
' checks read SimpleAuthenticateMode_MideVan first, and one variant falls back to the AuthType
' string. The view helpers look up an entry by tree-item index and call its members late-bound on
' Object, which Option Strict Off permits, so a missing member fails only at run time. Every text
' getter returns an empty string for a record whose IsEntry is False.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AddressSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting
Namespace GUI
Partial Public Class CParameterInfo

#Region "Checking AuthenticationSetting"

    ''' <summary>
    ''' Returns False only for None, MiddleServer and ErrorMode. Every other mode, including
    ''' any value added to the enum later, returns True through Case Else, and objAuthMode is never
    ''' read.
    ''' </summary>
    Public Function DoAuthSetting(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, ByVal objAuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean
        ' A Nothing objAuthSetting throws a NullReferenceException here, before any case is tried.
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
            ' MiddleServer sits with None and ErrorMode on the rejecting side here, while every
            ' server-based mode listed after it is accepted.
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

    ''' <summary>
    ''' Unlike DoAuthSetting, MiddleServer counts as applying here. Only None and ErrorMode
    ''' are rejected outright, and any mode not listed falls through to objAuthMode.AuthType.
    ''' </summary>
    Public Function DoAuthSetting_MideVan(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, ByVal objAuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean
        ' objAuthMode is read only in the Case Else branch below, so a Nothing objAuthMode is
        ' harmless for every listed mode.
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
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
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
            Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                Return False
            Case Else
                ' Reached only for a mode value not named above. The AuthType string then decides:
                ' "None" and "ExtentionServer" (spelled as the code has it) are rejected and any
                ' other string is accepted.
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

    Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
        ' OrElse short-circuits, so IsCardAuth is not called when IsBiometric already returns
        ' True.
        If objAuthDeviceSetting.IsBiometric() OrElse objAuthDeviceSetting.IsCardAuth() Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Plain string equality. In Visual Basic a Nothing argument compares equal to an empty string,
    ''' so it yields False rather than throwing.
    ''' </summary>
    Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean
        If strAuthType = "Server" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Both conditions must hold. For example, ("Server", "ActiveDirectory") gives True, while
    ''' ("Local", "ActiveDirectory") gives False because the server type is never checked when the
    ''' auth type is not "Server".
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
    ''' Mirrors IsActiveDirectory with "Ntlm" as the required server type, again only when the auth
    ''' type is exactly "Server".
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

#End Region


#Region "List Column Management"

    ''' <summary>
    ''' The view at index 9 is refreshed before the program-key view. Each call is skipped
    ''' independently when its view is absent.
    ''' </summary>
    Public Sub UpdateListViewByDeleteSpeedDial()
        UpdateListViewItem(9)
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub

    Public Sub UpdateListViewByDeleteGroupAbbr()
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub

    ''' <summary>
    ''' Both indices go through UpdateListViewItem, which only acts on an index matching one of its
    ''' Case branches.
    ''' </summary>
    Public Sub UpdateListViewByDeleteSpeedDialVLAN()
        UpdateListViewItem(TreeItem_GroupSettingVLAN)
        UpdateListViewItem(TreeItem_ProgramKeySettingVLAN)
    End Sub
    Public Sub UpdateListViewByDeleteGroupAbbrVLAN()
        UpdateListViewItem(TreeItem_ProgramKeySettingVLAN)
    End Sub
    ''' <summary>
    ''' Redraws the view at index 6 through its DispListView member.
    ''' </summary>
    Public Sub UpdateListViewByDeleteTrackAuth()
        UpdateListViewItem(6)
    End Sub


    ''' <summary>
    ''' Refreshes one registered view in myAbstractMfpView by index. It returns silently when no
    ''' view is stored there, so callers can request a refresh for a screen that was never opened.
    ''' </summary>
    Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
        If (myAbstractMfpView(intFunctionItem) Is Nothing) Then
            Return
        End If

        ' Only 6, 9 and TreeItem_ProgramKeySetting have a branch. A view stored under any other
        ' index is left as it is.
        Select Case (intFunctionItem)
            Case 6
                ' CObj forces a late-bound call. If the stored view has no DispListView member, a
                ' MissingMemberException is raised at run time instead of a compile error.
                CObj(myAbstractMfpView(intFunctionItem)).DispListView()
            Case 9
                ' Held as Object so that ReDispListView and then GetDataCount resolve at run time
                ' on whatever view type is stored at index 9.
                Dim objMfpGroupSetting As Object = myAbstractMfpView(intFunctionItem)
                objMfpGroupSetting.ReDispListView()
                objMfpGroupSetting.GetDataCount()
            ' If TreeItem_ProgramKeySetting had the value 6 or 9, the earlier branch would win,
            ' because Select Case takes the first match.
            Case TreeItem_ProgramKeySetting
                Dim objMfpProgramKeySetting As Object = myAbstractMfpView(intFunctionItem)
                objMfpProgramKeySetting.ReDispListView()
                objMfpProgramKeySetting.GetDataCount()
        End Select
    End Sub

#End Region

#Region "initialize List columns"

    ''' <summary>
    ''' Fills the column-definition fields used by the list views. Only the track columns (password
    ''' type and mono flag) and the user columns (mono flag) depend on objDeviceInfo; every other
    ''' set is built without arguments.
    ''' </summary>
    Public Sub CreateListColumn(ByVal objDeviceInfo As CDevice)
        Dim bMonoMachine As Boolean = objDeviceInfo.IsMonoMachine
        ' IsTrackTypePassword is evaluated against the same device, so the track columns follow
        ' both its password setting and its colour capability.
        myTrackListColumn = CTrack.CreateListColumns(Me.IsTrackTypePassword(objDeviceInfo), bMonoMachine)
        myServerGroupInfoColumn = CServerGroupInfo.CreateListColumns()
        myUserListColumn = CUser.CreateListColumns(bMonoMachine) 'Upgrade 970
        myAbbrListColumn = CAbbr.CreateListColumns()
        myGroupAbbrListColumn = CGroupAbbr.CreateListColumns()
        myProgramKeyListColumn = CProgramKey.CreateListColumns()
        myUserVLANListColumn = CUser.CreateListColumns(bMonoMachine) 'Upgrade 970
        myUserVLANListColumn = CUser.CreateVLANListColumns(bMonoMachine) 'Upgrade 970
        myPrefixSuffixListColumn = CPrefixSuffix.CreateListColumns()
        mySubjectListColumn = CSubjectContent.CreateListSubjectColumns()
        myContentListColumn = CSubjectContent.CreateListContentColumns()
        myBoxListColumn = CBox.CreateListColumns()

        ' The basic, last-access and status column sets all come from CDeviceBasicInfo, through
        ' three separate factory methods.
        myDeviceBasicInfoColumn = CDeviceBasicInfo.CreateBasicListColumns()
        myDeviceLastAccessInfoColumn = CDeviceBasicInfo.CreateLastAccessListColumns()
        myDeviceStatusInfoColumn = CDeviceBasicInfo.CreateDeviceStatusListColumns()

        myDeviceOptionInfoColumn = CDeviceSystemInfo.CreateListColumns()
        myDeviceFWVersionInfoColumn = CDeviceSystemInfo.CreateListColumns()
        myDeviceCounterInfoColumn = CDeviceCounterInfo.CreateListColumns()

        ' Run-setting, finger-vein and authentication-server domain columns are built here, each
        ' from its own type's CreateListColumns.
        myRunSettingColumn = CRunSetting.CreateListColumns()
        myFingerVeinColumn = CFingerVein.CreateListColumns()
        myDomainNameListColumn = CAuthServerSetting.CreateListColumns()

        ' The ICC and simple server-group families each get one column set for the groups and one
        ' for the servers inside a group.
        myICCServerGroupInfoListColumn = CAuthICCServerGroupInfo.CreateListColumns()
        myICCServerGroupServerInfoListColumn = CAuthICCServerGroupServerInfo.CreateListColumns()
        mySimpleServerGroupInfoListColumn = CAuthSimpleServerGroupInfo.CreateListColumns()
        mySimpleServerGroupServerInfoListColumn = CAuthSimpleServerGroupServerInfo.CreateListColumns()

        myServerGroupInfoListColumn = CServerGroupInfo.CreateListColumns()

        myPageNameListColumn = CSubjectContent.CreateListPageNameColumns()

        myAddressRangeListColumn = CAddressRange.CreateListColumns()
    End Sub

#End Region

#Region " Method for getting Weekday "

    ''' <summary>
    ''' Indexes myWeekDayName directly. GetWeekDayNameByDate passes 0 to 6, and an index outside the
    ''' array's bounds throws.
    ''' </summary>
    Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
        Return myWeekDayName(intWeekDay)
    End Function

    Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
        ' A string that IsDate cannot parse yields an empty result instead of letting CDate throw.
        If Not IsDate(strDate) Then
            Return ""
        End If
        ' With the default first day of the week, Weekday returns 1 for Sunday through 7 for
        ' Saturday. A Sunday date therefore gives 1 - 1 = 0, and a Saturday gives 6.
        Return GetWeekDayName(Weekday(CDate(strDate)) - 1)
    End Function

#End Region

#Region "UpDateIpFilteringTree"
    ''' <summary>
    ''' Pushes one CDeviceAdminSetting into both IPv4 filter views, admission first and rejection
    ''' second. Neither lookup is checked for Nothing, so both views must be registered before this
    ''' is called.
    ''' </summary>
    Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting)
        Dim objMfpAdmissionSetting As Object = myAbstractMfpView(TreeItem_IpFilterAdmission)
        ' ResetObjectToGUI loads the setting into the view before ReviewSubItem runs on it.
        objMfpAdmissionSetting.ResetObjectToGUI(objDeviceAdminSetting)
        objMfpAdmissionSetting.ReviewSubItem()

        Dim objMfpRejectionSetting As Object = myAbstractMfpView(TreeItem_IpFilterRejection)
        objMfpRejectionSetting.ResetObjectToGUI(objDeviceAdminSetting)
        objMfpRejectionSetting.ReviewSubItem()


    End Sub
    ''' <summary>
    ''' Same sequence as UpDateIpfilteringTree, applied to the IPv6 admission and rejection views.
    ''' The same precondition holds: both must exist in myAbstractMfpView.
    ''' </summary>
    Public Sub UpDateIpv6filteringTree(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting)
        Dim objMfpAdmissionSetting As Object = myAbstractMfpView(TreeItem_Ipv6FilterAdmission)
        objMfpAdmissionSetting.ResetObjectToGUI(objDeviceAdminSetting)
        objMfpAdmissionSetting.ReviewSubItem()

        Dim objMfpRejectionSetting As Object = myAbstractMfpView(TreeItem_Ipv6FilterRejection)
        objMfpRejectionSetting.ResetObjectToGUI(objDeviceAdminSetting)
        objMfpRejectionSetting.ReviewSubItem()
    End Sub


#End Region

#Region "UpDateDistributedScanSettingTree"
    ''' <summary>
    ''' Does nothing when the distributed-scan view has not been registered. Otherwise it asks the
    ''' view to recompute which controls are enabled.
    ''' </summary>
    Public Sub UpDateDistributedScanSettingTree(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting)
        If (Not myAbstractMfpView(TreeItem_DistributedScan) Is Nothing) Then
            CObj(myAbstractMfpView(TreeItem_DistributedScan)).SetControlEnable()
        End If
    End Sub

    ''' <summary>
    ''' Same guard-then-SetControlEnable pattern, for the DPWS extension view.
    ''' </summary>
    Public Sub UpDateDpwsExtensionSettingTree(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting)
        If (Not myAbstractMfpView(TreeItem_DpwsExtension) Is Nothing) Then
            CObj(myAbstractMfpView(TreeItem_DpwsExtension)).SetControlEnable()
        End If
    End Sub

#End Region

#Region "UpDateAuthServerSettingTree"
    ''' <summary>
    ''' Calls Refresh2Temp late-bound on the LDAP server view, only if that view exists.
    ''' </summary>
    Public Sub UpDateAuthLdapServerSettingTree()
        If (Not myAbstractMfpView(TreeItem_AuthLdapServerSetting) Is Nothing) Then
            CObj(myAbstractMfpView(TreeItem_AuthLdapServerSetting)).Refresh2Temp()
        End If
    End Sub

    ''' <summary>
    ''' Calls SetEnabled on the LDAP server view. It is kept separate from the refresh so callers
    ''' can update enablement without reloading data.
    ''' </summary>
    Public Sub SetEnabledAuthLdapServerSettingTree()
        If (Not myAbstractMfpView(TreeItem_AuthLdapServerSetting) Is Nothing) Then
            CObj(myAbstractMfpView(TreeItem_AuthLdapServerSetting)).SetEnabled()
        End If
    End Sub

#End Region

#Region "UpDatePrintEasyAuthentication"
    ''' <summary>
    ''' Same guarded Refresh2Temp call, for the print easy-authentication view.
    ''' </summary>
    Public Sub UpDatePrintEasyAuthentication()
        If (Not myAbstractMfpView(TreeItem_PrintEasyAuthentication) Is Nothing) Then
            CObj(myAbstractMfpView(TreeItem_PrintEasyAuthentication)).Refresh2Temp()
        End If
    End Sub

    ''' <summary>
    ''' Guarded SetEnabled call for the same view.
    ''' </summary>
    Public Sub SetEnabledPrintEasyAuthentication()
        If (Not myAbstractMfpView(TreeItem_PrintEasyAuthentication) Is Nothing) Then
            CObj(myAbstractMfpView(TreeItem_PrintEasyAuthentication)).SetEnabled()
        End If
    End Sub

#End Region

#Region "IsActiveDirectory"

    ''' <summary>
    ''' Picks the field shown as the "domain" for each server type. LDAP yields its server address,
    ''' and NDS reuses the NTLM domain field.
    ''' </summary>
    Public Function GetDomainName(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
        With objAuthenticationServerInfo
            ' Records with IsEntry False fall through to the empty string below, whatever their
            ' server type.
            If .IsEntry = True Then
                Select Case .WhatIsMyServerType
                    Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        Return .ActiveDirectoryInfo.ActiveDirectoryDomain
                    Case Device.Common.CEnumDefine.AuthServerType.LDAP
                        Return .LdapServerInfo.ServerAddress
                    Case Device.Common.CEnumDefine.AuthServerType.NTLM
                        Return .NtlmInfo.NtlmDomain
                    Case Device.Common.CEnumDefine.AuthServerType.NDS
                        Return .NtlmInfo.NtlmDomain
                    ' Any server type not listed, including one added to the enum later, displays
                    ' as empty.
                    Case Else
                        Return ""
                End Select
            End If
            Return ""
        End With
    End Function

    ''' <summary>
    ''' Returns ServerName only for an entered record; otherwise it returns an empty string.
    ''' </summary>
    Public Function GetServerName(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
        With objAuthenticationServerInfo
            If .IsEntry = True Then
                Return .ServerName
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetServerGroupInfoName"
    ''' <summary>
    ''' Same IsEntry gate as the other getters, returning the generic server group's name.
    ''' </summary>
    Public Function GetServerGroupInfoName(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CServerGroupInfo) As String
        With objAuthenticationServerInfo
            If .IsEntry = True Then
                Return .ServerGroupName
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetServerGroupConnectSetting"
    ''' <summary>
    ''' Converts the stored connect setting into a localized label. String.Equals is ordinal and
    ''' case-sensitive, so only the exact text "RoundRobinEnable" picks the enable label. For
    ''' example, "roundrobinenable" shows the disable label.
    ''' </summary>
    Public Function GetServerGroupInfoConnectSetting(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CServerGroupInfo) As String
        With objAuthenticationServerInfo
            If .IsEntry = True Then
                ' A Nothing ServerGroupConnectSetting on an entered record throws a
                ' NullReferenceException here, because Equals is called on it.
                If .ServerGroupConnectSetting.Equals("RoundRobinEnable") = True Then
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditServerGroup.rdoRoundRobinEnable", "", ""))
                Else
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditServerGroup.rdoRoundRobinDisable", "", ""))
                End If
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetIccServerGroupName"
    ''' <summary>
    ''' ICC counterpart of GetServerGroupInfoName. It reads ServerGroupName from a
    ''' CIccServerGroupInfo.
    ''' </summary>
    Public Function GetServerGroupName(ByVal objIccServerGroupInfo As Device.UserAuth.Parameter.CIccServerGroupInfo) As String
        With objIccServerGroupInfo
            If .IsEntry = True Then
                Return .ServerGroupName
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetIccServerGroupConnectSetting"
    ''' <summary>
    ''' Same enable/disable mapping as GetServerGroupInfoConnectSetting, but the resource keys come
    ''' from the ICC server-group edit form.
    ''' </summary>
    Public Function GetServerGroupConnectSetting(ByVal objIccServerGroupInfo As Device.UserAuth.Parameter.CIccServerGroupInfo) As String
        With objIccServerGroupInfo
            If .IsEntry = True Then
                If .ServerGroupConnectSetting.Equals("RoundRobinEnable") = True Then
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroup.rdoRoundRobinEnable", "", ""))
                Else
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroup.rdoRoundRobinDisable", "", ""))
                End If
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetServerKind"

    ''' <summary>
    ''' Only the exact string "Other" maps to the Other label. Every other ServerKind value, for
    ''' example "Windows" or an empty string, is shown with the Windows-server label.
    ''' </summary>
    Public Function GetServerKind(ByVal objIccServerGroupServerInfo As Device.UserAuth.Parameter.CIccServerGroupServerInfo) As String
        With objIccServerGroupServerInfo
            If .IsEntry = True Then
                If .ServerKind.Equals("Other") = True Then
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroupServer.grpServerKind.rdoOther", "", ""))
                Else
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditIccServerGroupServer.grpServerKind.rdoWinServer", "", ""))
                End If
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetSimpleServerGroupName"
    ''' <summary>
    ''' Returns the simple server group's name when IsEntry is True; otherwise it returns an empty
    ''' string.
    ''' </summary>
    Public Function GetSimpleServerGroupName(ByVal objSimpleServerGroupInfo As Device.UserAuth.Parameter.CSimpleServerGroupInfo) As String
        With objSimpleServerGroupInfo
            If .IsEntry = True Then
                Return .ServerGroupName
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetServerAddress"
    ''' <summary>
    ''' Returns the ICC server's address for an entered record and an empty string for any other.
    ''' </summary>
    Public Function GetServerAddress(ByVal objIccServerGroupServerInfo As Device.UserAuth.Parameter.CIccServerGroupServerInfo) As String
        With objIccServerGroupServerInfo
            If .IsEntry = True Then
                Return .ServerAddress
            End If
            Return ""
        End With
    End Function
#End Region

#Region "GetSimpleServerGroupConnectSetting"
    ''' <summary>
    ''' Same enable/disable mapping again, using the resource keys of the simple server-group edit
    ''' form. Only the exact "RoundRobinEnable" selects the enable label.
    ''' </summary>
    Public Function GetSimpleServerGroupConnectSetting(ByVal objSimpleServerGroupInfo As Device.UserAuth.Parameter.CSimpleServerGroupInfo) As String
        With objSimpleServerGroupInfo
            If .IsEntry = True Then
                If .ServerGroupConnectSetting.Equals("RoundRobinEnable") = True Then
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroup.rdoRoundRobinEnable", "", ""))
                Else
                    Return CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroup.rdoRoundRobinDisable", "", ""))
                End If
            End If
            Return ""
        End With
    End Function
#End Region

End Class
End Namespace
