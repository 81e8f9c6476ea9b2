' Holds helper members of CParameterInfo that read a CDevice's settings and answer yes/no
' questions about fax, address and authentication support for the GUI. They also map setting codes
' to display text, build the list-view column sets and refresh already open child views after
' edits. Most answers come from Select Case tables over CAuthSetting.SimpleAuthenticateMode or
' from exact string tests on mode and server-type codes. Text lookups return an empty string
' whenever an entry is absent or a code is unrecognised. The refresh helpers act only on views
' already stored in myAbstractMfpView.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
Imports CAuthenticationServerInfo = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports AuthServerType = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.AuthServerType
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting

Namespace GUI
Partial Public Class CParameterInfo

#Region "Enum"


    Private Enum NodeType
        Normal
        Edited
        OnError
    End Enum

    ''' <summary>
    ''' Underlying Integer values follow declaration order from 0, so Normal is 0 and LimitOver is
    ''' 1; the other Integer enums here follow the same rule.
    ''' </summary>
    Public Enum DataEmptyStatus As Integer
        Normal
        LimitOver
    End Enum

    Public Enum DataExistStatus As Integer
        ExistEntryData
        NoEntryData
    End Enum

    Public Enum AbbrType As Integer
        SpeedDial
        ProgramKey
    End Enum
#End Region

#Region "Field"


#End Region

#Region "Method"

    ''' <summary>
    ''' True only when the device supports fax and its network fax type is exactly "IPAddressFax".
    ''' Any exception while walking the nested settings, such as a missing object, yields False
    ''' rather than propagating.
    ''' </summary>
    Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting
                If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                    If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                        Return True
                    End If
                End If
                Return False
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' AbbrNo is a 1-based number held as a string, so "5" becomes index 4 in AbbrCollection. A
    ''' non-numeric or out-of-range number, or any missing object, lands in the Catch and returns
    ''' False. Otherwise the result is whatever IsEnableSendMode says about that entry's send mode.
    ''' </summary>
    Public Function IsSupportAbbr(ByVal objProgramKey As Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
        Dim strAbbrNo As String
        Try
            strAbbrNo = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
            With objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)
                If IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) = True Then
                    Return True
                End If
            End With
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resolves the group by its 1-based GroupAbbrNo and returns True at the first member
    ''' abbreviation whose send mode IsEnableSendMode accepts. An empty AbbrNoList gives False. One
    ''' unparsable or out-of-range member number throws, and the whole result becomes False even if
    ''' a later member would have passed.
    ''' </summary>
    Public Function IsSupportGroup(ByVal objProgramKey As Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
        Dim strAbbrNo As String
        Dim strGroupAbbrNo As String

        Try
            strGroupAbbrNo = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
            With objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CInt(strGroupAbbrNo) - 1)
                For Each strAbbrNo In .AbbrNoList
                    If IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) = True Then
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
    ''' Unlike the fax and address checks, this and the next two tests have no Try, so a missing
    ''' Authentication or AuthSetting object raises an exception to the caller.
    ''' </summary>
    Public Function IsTrackTypePassword(ByVal objDeviceInfo As CDevice) As Boolean

        If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The string overload further down performs the same exact "Server" test on a plain string.
    ''' </summary>
    Public Function IsAuthTypeServer(ByVal objDeviceInfo As CDevice) As Boolean
        If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
            Return True
        End If
        Return False
    End Function

    Public Function IsTrackOnWith(ByVal objDeviceInfo As CDevice) As Boolean
        If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Keeps the write button and the device view's write menu item enabled or disabled together,
    ''' so the two entry points to writing never disagree.
    ''' </summary>
    Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
        myWriteButton.Enabled = blnEnabled
        myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Maps each simple authentication mode to its resource text. MiddleServer and any other value,
    ''' ErrorMode included, produce an empty string, so callers can show nothing for those modes.
    ''' </summary>
    Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As CAuthSetting) As String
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

    ''' <summary>
    ''' Only ErrorMode blocks the auth-server setting; every other mode, including unknown values,
    ''' allows it.
    ''' </summary>
    Public Function DoAuthServerSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' True only for UserAuth and UserAuthAndTrack, the modes in which user entries take part;
    ''' every other mode returns False.
    ''' </summary>
    Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return True
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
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
    ''' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack is the one
    ''' mode for which both this and DoUserSetting return True.
    ''' </summary>
    Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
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
    ''' Differs from the two tables above in its fallback: an unlisted mode returns True here. None,
    ''' MiddleServer and ErrorMode are the values that explicitly return False.
    ''' </summary>
    Public Function DoAuthSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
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

    ''' <summary>
    ''' True when either biometric or card authentication is flagged on the device setting.
    ''' </summary>
    Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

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
    ''' Server type is consulted only when the auth type is "Server"; any other auth type gives
    ''' False whatever the server type is. IsNDS and IsNTLM follow the same two-step test with their
    ''' own codes.
    ''' </summary>
    Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        If strAuthType = "Server" Then
            If strServerType = "ActiveDirectory" Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function

    Public Function IsNDS(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        If strAuthType = "Server" Then
            If strServerType = "Nds" Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function

    Public Function IsNTLM(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        If strAuthType = "Server" Then
            If strServerType = "Ntlm" Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function

#Region "Update ListView Item"

    ''' <summary>
    ''' Slot 9 is the slot UpdateListViewItem treats as MfpGroupSetting. After a speed-dial
    ''' deletion, both it and the program-key view are redrawn so their lists and counts match the
    ''' remaining entries.
    ''' </summary>
    Public Sub UpdateListViewByDeleteSpeedDial()
        UpdateListViewItem(9)
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub

    Public Sub UpdateListViewByDeleteGroupAbbr()
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub

    ''' <summary>
    ''' Slot 6 is the slot UpdateListViewItem treats as MfpUserSetting.
    ''' </summary>
    Public Sub UpdateListViewByDeleteTrackAuth()
        UpdateListViewItem(6)
    End Sub

    ''' <summary>
    ''' Does nothing when the slot holds no view, so callers may request a refresh for a view that
    ''' was never opened.
    ''' </summary>
    Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
        If (myAbstractMfpView(intFunctionItem) IsNot Nothing) Then
            Select Case intFunctionItem
                Case 9
                    Dim frmMdi As MdiChild.AddressSetting.MfpGroupSetting = CType(myAbstractMfpView(intFunctionItem), MdiChild.AddressSetting.MfpGroupSetting)
                    frmMdi.ReDispListView()
                    frmMdi.GetDataCount()
                    frmMdi = Nothing
                Case TreeItem_ProgramKeySetting
                    ' Held as Object, so ReDispListView and GetDataCount are bound at run time.
                    ' The view stored in this slot must expose both members, or the call throws.
                    Dim frmMdi As Object = myAbstractMfpView(intFunctionItem) ' MfpProgramKeySetting: out of the build
                    frmMdi.ReDispListView()
                    frmMdi.GetDataCount()
                    frmMdi = Nothing
                Case 6
                    ' Only DispListView is called for this view; its count is not refreshed here.
                    Dim frmMdi As MfpUserSetting = CType(myAbstractMfpView(intFunctionItem), MfpUserSetting)
                    frmMdi.DispListView()
                    frmMdi = Nothing
            End Select
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds every column set held by the class. The track columns vary with the device:
    ''' password-only tracking, as reported by IsTrackTypePassword, selects a different layout.
    ''' Option and firmware-version columns both come from CDeviceSystemInfo.CreateListColumns, each
    ''' from its own call.
    ''' </summary>
    Public Sub CreateListColumn(ByVal objDeviceInfo As CDevice)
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
        myDeviceFWVersionInfoColumn = CDeviceSystemInfo.CreateListColumns()
        myDeviceCounterInfoColumn = CDeviceCounterInfo.CreateListColumns()
        myRunSettingColumn = CRunSetting.CreateListColumns()
        myFingerVeinColumn = CFingerVein.CreateListColumns()
        myDomainNameListColumn = CAuthServerSetting.CreateListColumns()
    End Sub

    ''' <summary>
    ''' intWeekDay is used directly as an index into myWeekDayName with no range check.
    ''' </summary>
    Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
        Return myWeekDayName(intWeekDay)
    End Function

    ''' <summary>
    ''' Weekday with the default first day returns 1 for Sunday through 7 for Saturday. Subtracting
    ''' 1 gives a 0-based index, so a Sunday date maps to myWeekDayName(0). Text that IsDate rejects
    ''' returns an empty string.
    ''' </summary>
    Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
        If IsDate(strDate) Then
            Return GetWeekDayName(Weekday(CDate(strDate)) - 1)
        End If
        Return ""
    End Function


    Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As CDeviceAdminSetting)

        ' Late-bound through CObj, so ResetObjectToGUI and ReviewSubItem are resolved at run time.
        ' Both the admission and rejection views must already exist in their slots, and each gets
        ' the same admin setting so the two lists stay consistent.
        With CObj(myAbstractMfpView(TreeItem_IpFilterAdmission)) ' MfpAdmissionSetting: out of the build
            'Reset Object to GUI
            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With

        With CObj(myAbstractMfpView(TreeItem_IpFilterRejection)) ' MfpRejectionSetting: out of the build
            'Reset Object to GUI
            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With

    End Sub

    ''' <summary>
    ''' Unentered server info yields an empty string. Otherwise the value that identifies the server
    ''' is picked per type: the domain for Active Directory, the server address for LDAP and the
    ''' tree for Nds. Ntlm and Ntlmv2 both read NtlmDomain.
    ''' </summary>
    Public Function GetDomainName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String
        With objAuthenticationServerInfo
            If .IsEntry Then
                Select Case .WhatIsMyServerType()
                    Case AuthServerType.ActiveDirectory
                        Return .ActiveDirectoryInfo.ActiveDirectoryDomain
                    Case AuthServerType.LDAP
                        Return .LdapServerInfo.ServerAddress
                    Case AuthServerType.Nds
                        Return .NdsInfo.NdsTree
                    Case AuthServerType.Ntlmv2
                        Return .NtlmInfo.NtlmDomain
                    Case AuthServerType.Ntlm
                        Return .NtlmInfo.NtlmDomain
                    Case Else
                        Return ""
                End Select
            Else
                Return ""
            End If
        End With
    End Function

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
    ''' Gated by IsExist rather than IsEntry as the two methods above are. The myServerType label
    ''' array must keep the order ActiveDirectory, LDAP, Nds, Ntlmv2, Ntlm at indexes 0 to 4.
    ''' </summary>
    Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String
        With objAuthenticationServerInfo
            If .IsExist Then
                Select Case .WhatIsMyServerType()
                    Case AuthServerType.ActiveDirectory
                        Return myServerType(0)
                    Case AuthServerType.LDAP
                        Return myServerType(1)
                    Case AuthServerType.Nds
                        Return myServerType(2)
                    Case AuthServerType.Ntlmv2
                        Return myServerType(3)
                    Case AuthServerType.Ntlm
                        Return myServerType(4)
                    Case Else
                        Return ""
                End Select
            Else
                Return ""
            End If
        End With
    End Function

    ''' <summary>
    ''' Maps the three SSL codes to their stored display labels; any other code, including Nothing,
    ''' returns an empty string.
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
    ''' Server setting applies only when the device auth method is "None"; biometric, card and any
    ''' unrecognised method return False.
    ''' </summary>
    Public Function DoServerSetting(ByVal objAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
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
    ''' Reports a flag held in a field of this class and has no side effects; IsModifiedNetware
    ''' works the same way.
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

#End Region
End Class
End Namespace
