' Answers yes/no and display-text questions about a device's configuration for the settings GUI,
' and refreshes the child views that show that data. Most predicates walk a CDevice's DeviceData
' tree (admin settings, address book, authentication) and compare enum values or fixed strings.
' The ones wrapped in Try turn any failure along that path, such as a missing node or a bad index,
' into False, while the authentication checks let exceptions reach the caller. The auth-mode
' helpers map CAuthSetting.SimpleAuthenticateMode onto which setting panels apply, and the server
' helpers pick fields and names by server type. View refreshes and IP filter updates go through
' the shared myAbstractMfpView slots, CreateListColumn fills the list-column fields, and
' IsDonauDevice decides by binary search over the sorted mySysOidTblIsDonau table.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AddressSetting

Namespace GUI
    Partial Public Class CParameterInfo
        Public Enum AbbrType
            SpeedDial
            ProgramKey
        End Enum

        Public Enum DataExistStatus
            ExistEntryData
            NoEntryData
        End Enum

        Public Enum DataEmptyStatus
            Normal
            LimitOver
        End Enum

        Private Enum NodeType
            Normal
            Edited
            OnError
        End Enum

        ' FaxSetting
        public Function IsSupportIfax(objDeviceInfo As CDevice) As boolean
            ' Any exception along the property chain, for example when no detail info was loaded,
            ' yields False instead of propagating.
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportIfax
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Function IsSupportSipFax(objDeviceInfo As CDevice) As Boolean
            ' True only when the device supports fax, has the SIP adapter, and has the network fax
            ' type string "SipFax"; each failed check and any exception give False.
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                        If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True Then
                            If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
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
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Function IsSupportIPAddressFax(objDeviceInfo As CDevice) As Boolean
            ' Same shape as IsSupportSipFax but without the SIP adapter check: fax support plus a
            ' network fax type of "IPAddressFax".
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' Address Setting
        Public Function IsSupportAbbr(objProgramKey As CProgramKey, objDeviceInfo As CDevice) As Boolean
            Try
                ' AbbrNo is a 1-based number held as text, so "3" selects AbbrCollection(2); a
                ' non-numeric value, Nothing or a number outside the collection throws, and the
                ' Catch returns False.
                Dim i As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                With objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(i) - 1)
                    ' The entry counts as supported when IsEnableSendMode accepts its send mode
                    ' for this device; the empty string and Nothing are passed as the first and
                    ' last arguments.
                    If IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Function IsSupportGroup(objProgramKey As CProgramKey, objDeviceInfo As CDevice) As Boolean
            Try
                Dim i As String
                ' The group number is also 1-based text: "1" selects GroupAbbrCollection(0).
                Dim j As String = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                With objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CInt(j) - 1)
                    ' Each member is itself an AbbrNo string used as a 1-based index into
                    ' AbbrCollection; the first member whose send mode is enabled makes the group
                    ' supported and ends the loop.
                    For Each i In .AbbrNoList
                        If IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(i) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) = True Then
                            Return True
                        End If
                    Next
                    ' Reached when the member list is empty or no member passes. A member that
                    ' throws leaves the loop through the Catch with False, so members after it are
                    ' not checked.
                    Return False
                End With
            Catch ex As Exception
                Return False
            End Try 
        End Function
        ' Authentication Setting
        Public Function IsTrackTypePassword(objDeviceInfo As CDevice) As Boolean
            ' No Try here: a missing Authentication or AuthSetting node throws to the caller
            ' instead of giving False.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsAuthTypeServer(objDeviceInfo As CDevice) As Boolean
            ' Compares the stored auth type with the literal "Server"; the String overload further
            ' down runs the same test on a value the caller supplies.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsTrackOnWith(objDeviceInfo As CDevice) As Boolean
            ' True only for the track type "OnWithUserAuthentication"; every other value,
            ' including an empty one, gives False.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
                Return True
            Else
                Return False
            End If
        End Function

        '	機能:　Read/Write Buttonの使用不可 
        Public Sub SetEnabledWriteButton(blnEnabled As Boolean)
            ' The toolbar button and the device view's context menu item are set together, so both
            ' always end in the same enabled state.
            myWriteButton.Enabled = blnEnabled
            'ContextMenu
            myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled

        End Sub
        ' Manage Setting
        Public Function GetAuthModeDisplayExpression(objAuthSetting As CAuthSetting) As String
            ' Maps each simple auth mode to its resource text; MiddleServer and any unlisted value
            ' get an empty string, so nothing is shown for them.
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
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function

        Public Function DoAuthServerSetting(objAuthSetting As CAuthSetting) As Boolean
            ' Only ErrorMode disables the auth server setting; every other mode, including None,
            ' returns True.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.ErrorMode
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        Public Function DoUserSetting(objAuthSetting As CAuthSetting) As Boolean
            ' User settings apply only to the modes that include user authentication: UserAuth and
            ' UserAuthAndTrack.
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

        Public Function DoTrackSetting(objAuthSetting As CAuthSetting) As Boolean
            ' Track settings apply to the three modes that track: TrackAccount, TrackPasswordOnly
            ' and UserAuthAndTrack.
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

        Public Function DoAuthSetting(objAuthSetting As CAuthSetting) As Boolean
            ' Unlike the helpers above, the Case Else here returns True, so a mode not listed
            ' falls on the enabled side; None, MiddleServer and ErrorMode are the explicit False
            ' cases.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    Return False
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case CAuthSetting.EAuthModeSimple.ErrorMode
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        Public Function ShowAuthDeviceInfo(objAuthDeviceSetting As CAuthDeviceSetting) As Boolean

            ' Device info is shown when the device authenticates by biometrics or by card; either
            ' check alone is enough.
            If (objAuthDeviceSetting.IsBiometric() = True) OrElse (objAuthDeviceSetting.IsCardAuth() = True) Then
                Return True
            End If
            Return False

        End Function

        Public Function IsAuthTypeServer(strAuthType As String) As Boolean
            If strAuthType = "Server" Then
                Return True
            Else
                Return False
            End If
        End Function
        '
        ' [2008.10.02] BTS00014113 (1/2)
        '
        '		機能：ServerType の値を設定する場合に使用
        '
        Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
            ' Both arguments must match: the auth type must be "Server" and the server type
            ' "ActiveDirectory". IsNDS, IsNDSOverTcpip and IsNTLM repeat this shape with their own
            ' server type strings.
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
                ' "Nds" and "NdsOverTcpIp" are distinct values, so this returns False for an NDS
                ' over TCP/IP server.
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
        '
        ' [2008.10.02] BTS00014113 (2/2)
        '
        Public Sub UpdateListViewByDeleteSpeedDial()
            ' After a speed dial is deleted, both the group view in slot 9 and the program key
            ' view are refreshed, since group members and program keys both hold speed dial
            ' numbers.
            UpdateListViewItem(9)
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        Public Sub UpdateListViewByDeleteGroupAbbr()
            UpdateListViewItem(TreeItem_ProgramKeySetting)
        End Sub

        Public Sub UpdateListViewByDeleteTrackAuth()
            ' Slot 6 holds the user setting view, which is redrawn after a track entry is deleted.
            UpdateListViewItem(6)
        End Sub

        Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
            ' An empty slot means there is no view to refresh, so the method returns before any
            ' cast or call.
            If myAbstractMfpView(intFunctionItem) Is Nothing Then
                Return
            End If
            ' Only indices 9, 10 and 6 are handled; any other index returns without effect.
            Select Case intFunctionItem
                Case 9
                    ' ReDispListView redraws the list before GetDataCount is called.
                    With CType(myAbstractMfpView(intFunctionItem), MfpGroupSetting)
                        .ReDispListView()
                        .GetDataCount()
                    End With
                Case 10
                    ' CObj makes these two calls late-bound, so they are resolved at run time, and
                    ' an object without these methods throws MissingMemberException here.
                    With CObj(myAbstractMfpView(intFunctionItem)) ' MfpProgramKeySetting: out of the build
                        .ReDispListView()
                        .GetDataCount()
                    End With
                Case 6
                    With CType(myAbstractMfpView(intFunctionItem), DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AuthSetting.MfpUserSetting)
                        .DispListView()
                    End With
            End Select

        End Sub

        Public Sub CreateListColumn(objDeviceInfo As CDevice)
            ' The track columns depend on whether the track mode is password-only, so they reflect
            ' the mode at the time of this call.
            myTrackListColumn = Utility.CTrack.CreateListColumns(IsTrackTypePassword(objDeviceInfo))
            myUserListColumn = Utility.CUser.CreateListColumns()
            myAbbrListColumn = Utility.CAbbr.CreateListColumns()
            myGroupAbbrListColumn = Utility.CGroupAbbr.CreateListColumns()
            myProgramKeyListColumn = Utility.CProgramKey.CreateListColumns()
            myPrefixSuffixListColumn = Utility.CPrefixSuffix.CreateListColumns
            mySubjectListColumn = Utility.CSubjectContent.CreateListSubjectColumns
            myContentListColumn = Utility.CSubjectContent.CreateListContentColumns
            myBoxListColumn = Utility.CBox.CreateListColumns
            ' Device Information
            myDeviceBasicInfoColumn = Utility.CDeviceBasicInfo.CreateBasicListColumns()
            myDeviceLastAccessInfoColumn = Utility.CDeviceBasicInfo.CreateLastAccessListColumns()
            myDeviceStatusInfoColumn = Utility.CDeviceBasicInfo.CreateDeviceStatusListColumns()
            myDeviceOptionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()
            ' The option and firmware fields each get their own result from the same
            ' CDeviceSystemInfo.CreateListColumns call, so the two lists start with the same
            ' columns.
            myDeviceFWVersionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()
            myDeviceCounterInfoColumn = Utility.CDeviceCounterInfo.CreateListColumns()
            myRunSettingColumn = Utility.CRunSetting.CreateListColumns()

            myFingerVeinColumn = Utility.CFingerVein.CreateListColumns()

            myDomainNameListColumn = Utility.CAuthServerSetting.CreateListColumns()

            myPageNameListColumn = Utility.CSubjectContent.CreateListPageNameColumns()

        End Sub

        Public Function GetWeekDayName(intWeekDay As Integer) As String
            ' intWeekDay is a 0-based index into myWeekDayName; a value outside the array throws
            ' IndexOutOfRangeException.
            Return myWeekDayName(intWeekDay)
        End Function

        Public Function GetWeekDayNameByDate(strDate As String) As String
            ' IsDate guards CDate, so text that does not parse as a date returns "" instead of
            ' throwing.
            If IsDate(strDate) = True Then
                ' Weekday returns 1 for Sunday through 7 for Saturday by default, so subtracting 1
                ' gives the 0-based index: a Sunday maps to myWeekDayName(0).
                Return GetWeekDayName(Weekday(CDate(strDate)) - 1)
            Else
                Return ""
            End If
        End Function

        Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As CDeviceAdminSetting)

            ' Both IP filter views get the same admin setting object; ResetObjectToGUI loads it
            ' and only then does ReviewSubItem run. The calls are late-bound through CObj, and
            ' both slots must hold views since there is no Nothing check here.
            With CObj(myAbstractMfpView(TreeItem_IpFilterAdmission)) ' MfpAdmissionSetting: out of the build
                .ResetObjectToGUI(objDeviceAdminSetting)
                .ReviewSubItem()
            End With
            With CObj(myAbstractMfpView(TreeItem_IpFilterRejection)) ' MfpRejectionSetting: out of the build
                .ResetObjectToGUI(objDeviceAdminSetting)
                .ReviewSubItem()
            End With

        End Sub

        Public Function GetDomainName(objAuthenticationServerInfo As CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                ' IsEntry gates the lookup; a server that is not an entry yields "" whatever its
                ' type.
                If .IsEntry = True Then
                    ' The field read depends on the server type: the Active Directory domain, the
                    ' LDAP server address, the NDS tree for both NDS kinds, and the NTLM domain
                    ' for both NTLM versions.
                    Select Case .WhatIsMyServerType()
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            Return .ActiveDirectoryInfo.ActiveDirectoryDomain
                        Case CEnumDefine.AuthServerType.Ldap
                            Return .LdapServerInfo.ServerAddress
                        Case CEnumDefine.AuthServerType.Nds
                            Return .NdsInfo.NdsTree
                        Case CEnumDefine.AuthServerType.Ntlm
                            Return .NtlmInfo.NtlmDomain
                        Case CEnumDefine.AuthServerType.NtlmV2
                            Return .NtlmInfo.NtlmDomain
                        Case CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return .NdsInfo.NdsTree
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With
        End Function
        Public Function GetServerName(objAuthenticationServerInfo As CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                ' Same IsEntry gate as GetDomainName.
                If .IsEntry = True Then
                    Return .ServerName
                Else
                    Return ""
                End If
            End With
        End Function
        Public Function GetServerTypeName(objAuthenticationServerInfo As CAuthenticationServerInfo) As String
            With objAuthenticationServerInfo
                ' Gated on IsExist, not on IsEntry as in GetDomainName and GetServerName; the two
                ' flags are checked separately.
                If .IsExist = True Then
                    ' myServerType is indexed in a fixed order: ActiveDirectory 0, Ldap 1, Nds 2,
                    ' Ntlm 3, NtlmV2 4, NdsOverTcpIp 5; the array must keep that order for the
                    ' names to match.
                    Select Case .WhatIsMyServerType()
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            Return myServerType(0)
                        Case CEnumDefine.AuthServerType.Ldap
                            Return myServerType(1)
                        Case CEnumDefine.AuthServerType.Nds
                            Return myServerType(2)
                        Case CEnumDefine.AuthServerType.Ntlm
                            Return myServerType(3)
                        Case CEnumDefine.AuthServerType.NtlmV2
                            Return myServerType(4)
                        Case CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return myServerType(5)
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With
        End Function

        '[BTS00009994] 
        Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
            ' Translates the stored SSL type string into its display text; an unknown value gives
            ' "".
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

        Public Function DoServerSetting(objAuthDeviceSetting As CAuthDeviceSetting) As Boolean
            ' Server settings apply only when the device auth method is "None"; biometric, card
            ' and any other method return False.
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
        ''' This and the read-only properties below just expose fields that are set elsewhere in the
        ''' class.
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

        Public Function IsSupportPrefixSuffix(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection
                    ' And, not AndAlso, evaluates both sides, so the Hdd node is always read; if
                    ' it is missing, the Catch returns False even when IsPrefixSuffix is False.
                    ' The result is True only with prefix/suffix support and an installed HDD.
                    Return .IsPrefixSuffix And objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Shared Function Sys_BSearch(ByVal key As String) As Integer
            ' Binary search over mySysOidTblIsDonau, which must be sorted in the order
            ' String.Compare uses, or present keys can be missed.
            Dim intLow As Integer = 0
            Dim intMid, intCompare As Integer
            Dim intHigh As Integer = 0
            ' A key that is Nothing or empty returns -1 without searching.
            If key Is Nothing OrElse key = "" Then
                Return -1
            End If
            intHigh = mySysOidTblIsDonau.Length - 1
            While intLow <= intHigh
                ' The sum is divided as a Double and CInt rounds half to even: low 0 and high 3
                ' give 1.5, rounded to 2; low 0 and high 5 give 2.5, rounded to 2. Either way mid
                ' stays between low and high, so each pass narrows the range.
                intMid = CInt((intHigh + intLow) / 2)
                intCompare = String.Compare(key, mySysOidTblIsDonau(intMid))
                ' Returns the table index of the match; -1 after the loop means not found.
                If intCompare = 0 Then
                    Return intMid
                End If
                If intCompare > 0 Then
                    intLow = intMid + 1
                Else
                    intHigh = intMid - 1
                End If
            End While
            Return -1
        End Function

        Public Shared Function IsDonauDevice(ByVal sSysOid As String) As Boolean
            Dim strOidParts() As String
            Dim strKey As String = ""
            ' The OID is split on dots; with fewer than three parts no lookup is done and True is
            ' returned.
            strOidParts = Split(sSysOid, ".")
            If strOidParts.Length < 3 Then
                Return True
            End If
            For i As Integer = 0 To strOidParts.Length - 2
                If strKey = "" Then
                    strKey &= strOidParts(i)
                Else
                    strKey = strKey & "." & strOidParts(i)
                End If
            Next
            ' Any index other than -1 means the shortened OID is in the table.
            If Sys_BSearch(strKey) = -1 Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
