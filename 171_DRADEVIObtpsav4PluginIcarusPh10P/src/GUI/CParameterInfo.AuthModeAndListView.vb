' Turns authentication settings and device data into the display strings, yes/no decisions and
' list columns that the parameter GUI uses. Most of the checks branch on one of three mode values:
' SimpleAuthenticateMode, SimpleAuthenticateMode_MideVan, or the AuthenticateMode/AuthType of the
' settings object. They return fixed results per case, so callers can choose which settings pages
' or data to handle. The list-view refresh methods and the IP filtering update reach child views
' through the shared myAbstractMfpView collection, indexed by tree item number. CreateListColumn
' fills the class's column fields from per-data-type column factories.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.CommonDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.CommonDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AbbrSetting.CommonDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AuthSetting.CommonDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device


Namespace GUI
Partial Public Class CParameterInfo

#Region " Display Resource "

    ''' <summary>
    ''' This reads SimpleAuthenticateMode.
    ''' </summary>
    Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As String
        '-----------------------------------------------------------------------
        ' 機能説明   : 認証モードの表示文字の取得処理
        ' 返り値     : String - 表示させる文字列
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.SimpleAuthenticateMode
            ' Each known simple mode maps to a resource key with the same suffix as the enum
            ' member, looked up through CResource.GetResource with two empty extra arguments.
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return CResource.GetResource("AuthModeSimple_None", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            ' A mode value outside the five listed cases gives an empty string, so the caller
            ' shows a blank label rather than getting an exception.
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' This reads SimpleAuthenticateMode_MideVan, which has more members than SimpleAuthenticateMode,
    ''' so it must not be swapped with GetAuthModeDisplayExpression.
    ''' </summary>
    Public Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As String
        '-----------------------------------------------------------------------
        ' 機能説明   : 認証モードの表示文字の取得処理
        ' 返り値     : String - 表示させる文字列
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            ' The MideVan enum members reuse the same resource keys as the plain enum, so both
            ' functions show identical text for matching modes.
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return CResource.GetResource("AuthModeSimple_None", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            ' Any other MideVan value, including members not listed here, shows as an empty
            ' string.
            Case Else
                Return ""
        End Select

    End Function
#End Region

    ''' <summary>
    ''' Decides from the AuthType string of a CAuthMode whether server authentication settings
    ''' apply. For example, AuthType "Server" with IsMiddleServerUse True gives False, and "Server"
    ''' with it False gives True.
    ''' </summary>
    Public Function DoAuthServerSetting(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : BioAuthServer設定情報の表示処理
        ' 返り値     : Boolean - BioAuthServer情報設定可/否
        '-----------------------------------------------------------------------

        'AuthModeが一つでもサーバー認証モードがある場合に表示、BioAuth認証は対象外
        Select Case objAuthSetting.AuthType
            ' Middle-server and device-plus-external-server modes are excluded, so their server
            ' settings are not offered here.
            Case "MiddleServer"
                Return False
            Case "DeviceAndExtServer"
                Return False
            ' Plain "Server" qualifies only when no middle server is in use. This keeps it
            ' consistent with the "MiddleServer" case above.
            Case "Server"
                If objAuthSetting.IsMiddleServerUse Then
                    Return False
                Else
                    Return True
                End If
            ' Every other AuthType string, including an empty one, falls through to True.
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Returns True only for the two modes that carry device user accounts, UserAuth and
    ''' UserAuthAndTrack. Every other value, known or not, gives False.
    ''' </summary>
    Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : authSettingで設定されているmfpの持つユーザ情報の設定をデータ対象とする
        ' 返り値     : Boolean - ユーザ情報在り:True/無し:False
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.SimpleAuthenticateMode
            ' The track-only modes return False here. DoTrackSetting returns True for them, so
            ' user data and track data are selected independently.
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return True
            ' UserAuthAndTrack is the one mode for which both this function and DoTrackSetting
            ' return True.
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case Else
                Return False
        End Select

    End Function


    ''' <summary>
    ''' Same truth table as DoUserSetting, but read from SimpleAuthenticateMode_MideVan. Callers
    ''' must pick the variant that matches the mode property their device data fills in.
    ''' </summary>
    Public Function DoUserSetting_MideVan(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : authSettingで設定されているmfpの持つユーザ情報の設定をデータ対象とする
        ' 返り値     : Boolean - ユーザ情報在り:True/無し:False
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return True
            ' MideVan values outside the five listed cases give False.
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Returns True when the authenticate mode is Server or MiddleServer, so authentication is
    ''' configured on a server. Any other mode counts as device-side configuration.
    ''' </summary>
    Public Function IsServerSetting(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : authSetting (認証時) のサーバー設定を行う場合はTrue、Mfp設定の場合はFalse
        ' 返り値     : Boolean 
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.AuthenticateMode
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthMode.Server
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthMode.MiddleServer
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The LDAP server data is needed only for server mode combined with card authentication on the
    ''' device. Both objects must be supplied because the decision reads one field from each.
    ''' </summary>
    Public Function DoAuthLdapServerSetting(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, ByVal objAuthDeviceSetting As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : cardServerSettingにて参照するLDAPサーバ情報の設定を行うべきか
        ' 返り値     : Boolean 
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.AuthenticateMode
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthMode.Server
                ' The DeviceAuthMethod comparison is an exact string match against "CardAuth".
                If objAuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    Return True
                Else
                    Return False
                End If

            ' Every mode other than Server gives False, whatever the device's authentication
            ' method.
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Easy authentication settings are handled only for Server mode and only when the
    ''' PrintEasyAuthentication sub-setting is enabled.
    ''' </summary>
    Public Function DoPrintEasyAuthentication(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : cauthSettingでイージー認証の設定を行うかどうかを返す
        ' 返り値     : Boolean -True:行う False:Mfp設定を行わない
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.AuthenticateMode
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthMode.Server
                If objAuthSetting.PrintEasyAuthentication.IsEnable Then
                    Return True
                Else
                    Return False
                End If

            ' In any non-server mode the enable flag is never read, so it has no effect.
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Returns True for the modes that keep track (account) data on the device: TrackAccount,
    ''' TrackPasswordOnly and UserAuthAndTrack.
    ''' </summary>
    Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : authSettingで設定されているmfpの持つトラック情報の設定をデータ対象とする
        ' 返り値     : Boolean - トラック情報在り:True/無し:False
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.SimpleAuthenticateMode
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return True
            ' Pure user authentication carries no track data, so it returns False.
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Same truth table as DoTrackSetting, applied to the MideVan mode property.
    ''' </summary>
    Public Function DoTrackSetting_MideVan(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : authSettingで設定されているmfpの持つトラック情報の設定をデータ対象とする
        ' 返り値     : Boolean - トラック情報在り:True/無し:False
        ' 機能説明   : cauthSetting - 認証設定情報
        '-----------------------------------------------------------------------

        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return True
            Case Else
                ' Unlisted MideVan values give False, as in DoTrackSetting.
                Return False
        End Select

    End Function

    ''' <summary>
    ''' This branches on SimpleAuthenticateMode_MideVan, not SimpleAuthenticateMode, and the result
    ''' never depends on objAuthMode. Only None, USBMemory and UsbKeyboard give False; any mode not
    ''' listed gives True.
    ''' </summary>
    Public Function DoAuthSetting(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, ByVal objAuthMode As DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As Boolean

        ' The None mode is the only value that gives False. Every listed mode and the Case Else
        ' branch give True.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return True
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Like DoAuthSetting for the five known MideVan modes, but for any other mode value it falls
    ''' back to the AuthType string of objAuthMode.
    ''' </summary>
    Public Function DoAuthSetting_MideVan(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, ByVal objAuthMode As DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As Boolean

        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return False
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return True
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return True
            ' The AuthType fallback only runs for MideVan values not named above.
            Case Else
                Select Case objAuthMode.AuthType
                    ' With an unlisted mode, AuthType "None" or "ExtentionServer" (spelled as the
                    ' data uses it) gives False. Any other AuthType gives True.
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
    ''' Device authentication information is shown when the device uses biometric or card
    ''' authentication. Either flag alone is enough.
    ''' </summary>
    Public Function ShowAuthDeviceInfo(ByVal objAuthDeviceSetting As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
        If objAuthDeviceSetting.IsBiometric OrElse objAuthDeviceSetting.IsCardAuth Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Exact comparison of the AuthType string with "Server". Any other value, including an empty
    ''' string, gives False.
    ''' </summary>
    Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : 認証設定においてAuthTypeがServerか否か
        ' 返り値     : Boolean ; Serverなら True / Server以外 False
        ' 機能説明   : strAuthType - 対象のAuthType
        '-----------------------------------------------------------------------

        If strAuthType = "Server" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Both conditions must hold: AuthType "Server" and ServerType "ActiveDirectory". A matching
    ''' ServerType under any other AuthType still gives False.
    ''' </summary>
    Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : 認証設定においてAuthTypeがServerでServerTypeがActiveDirectoryか否か
        ' 返り値     : Boolean ; Serverなら True / Server以外 False
        ' 機能説明   : strAuthType - 対象のAuthType
        '-----------------------------------------------------------------------

        If strAuthType = "Server" Then
            ' ServerType is only checked once AuthType is known to be "Server".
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
    ''' Works the same way as IsActiveDirectory, but matches the ServerType value "Ntlm" as spelled
    ''' here.
    ''' </summary>
    Public Function IsNTLM(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        '-----------------------------------------------------------------------
        ' 機能説明   : 認証設定においてAuthTypeがServerでServerTypeがIsNTLMか否か
        ' 返り値     : Boolean ; Serverなら True / Server以外 False
        ' 機能説明   : strAuthType - 対象のAuthType
        '-----------------------------------------------------------------------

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
    ''' After a speed dial entry is deleted, refreshes the view in tree slot 9 and then the program
    ''' key view. Both may display the deleted entry.
    ''' </summary>
    Public Sub UpdateListViewByDeleteSpeedDial()
        UpdateListViewItem(9)

        UpdateListViewItem(TreeItem_ProgramKeySetting)

    End Sub

    ''' <summary>
    ''' Deleting a group abbreviation only affects the program key view, so only that view is
    ''' refreshed.
    ''' </summary>
    Public Sub UpdateListViewByDeleteGroupAbbr()
        UpdateListViewItem(TreeItem_ProgramKeySetting)

    End Sub

    ''' <summary>
    ''' Deleting a track entry refreshes the view in tree slot 6.
    ''' </summary>
    Public Sub UpdateListViewByDeleteTrackAuth()

        UpdateListViewItem(6)

    End Sub

    ''' <summary>
    ''' Refreshes one child view chosen by its tree item index. An empty slot in myAbstractMfpView
    ''' is skipped, so a view that was never opened costs nothing.
    ''' </summary>
    Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)
        If Not Me.myAbstractMfpView(intFunctionItem) Is Nothing Then
            ' An index that matches no case is silently ignored.
            Select Case intFunctionItem
                Case 9
                    ' Slot 9 is cast to MfpGroupSetting. It redraws its list first and then
                    ' recounts its data, so the count reflects the redrawn list.
                    With CType(Me.myAbstractMfpView(intFunctionItem), GUI.MdiChild.AddressSetting.MfpGroupSetting)
                        .ReDispListView()
                        .GetDataCount()
                    End With
                Case TreeItem_ProgramKeySetting
                    ' The program key view is reached by late-bound CallByName calls. This slot
                    ' therefore only needs public ReDispListView and GetDataCount methods, not a
                    ' particular class.
                    CallByName(Me.myAbstractMfpView(intFunctionItem), "ReDispListView", CallType.Method)
                    CallByName(Me.myAbstractMfpView(intFunctionItem), "GetDataCount", CallType.Method)
                Case 6
                    ' Slot 6 is cast to MfpUserSetting, and only its list is redrawn. No data
                    ' count is requested for this view.
                    With CType(Me.myAbstractMfpView(intFunctionItem), GUI.MdiChild.AuthSetting.MfpUserSetting)
                        .DispListView()
                    End With
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Builds the column definitions for every list type and stores each in its own field.
    ''' </summary>
    Public Sub CreateListColumn(ByVal objDeviceInfo As DataObjectV65.CDevice)
        '-----------------------------------------------------------------------
        ' 機能説明   : カラムの生成処理
        ' 返り値     : 無し
        ' 機能説明   : 無し
        '-----------------------------------------------------------------------


        Dim isMono As Boolean = objDeviceInfo.IsMonoMachine

        ' デバイスがどの認証をサポートしているかの判定処理は吸収クラスに任せて表示部分とあわせてGUIに持つ
        myTrackListColumn = CTrack.CreateListColumns(Me.IsTrackTypePassword(objDeviceInfo), isMono)

        myUserListColumn = CUser.CreateListColumns(isMono)
        ' The remaining factories take no arguments, so these columns are the same for every
        ' device.
        myAbbrListColumn = CAbbr.CreateListColumns
        myGroupAbbrListColumn = CGroupAbbr.CreateListColumns

        myProgramKeyListColumn = CProgramKey.CreateListColumns

        myPrefixSuffixListColumn = CPrefixSuffix.CreateListColumns

        mySubjectListColumn = CSubjectContent.CreateListSubjectColumns
        myContentListColumn = CSubjectContent.CreateListContentColumns

        myBoxListColumn = CBox.CreateListColumns

        myDeviceBasicInfoColumn = CDeviceBasicInfo.CreateBasicListColumns

        myDeviceLastAccessInfoColumn = CDeviceBasicInfo.CreateLastAccessListColumns

        myDeviceStatusInfoColumn = CDeviceBasicInfo.CreateDeviceStatusListColumns

        ' The option-info and firmware-version columns come from two separate calls to the same
        ' CDeviceSystemInfo factory, so both lists get the same column layout.
        myDeviceOptionInfoColumn = CDeviceSystemInfo.CreateListColumns
        myDeviceFWVersionInfoColumn = CDeviceSystemInfo.CreateListColumns

        myDeviceCounterInfoColumn = CDeviceCounterInfo.CreateListColumns

        myRunSettingColumn = CRunSetting.CreateListColumns

        myFingerVeinColumn = CFingerVein.CreateListColumns

        myDomainNameListColumn = CAuthServerSetting.CreateListColumns
        ' Page Name列作成
        myPageNameListColumn = CSubjectContent.CreateListPageNameColumns()
    End Sub

    ''' <summary>
    ''' Returns the display name stored in myWeekDayName at the given index, with no range check
    ''' here. GetWeekDayNameByDate passes zero-based values with Sunday as 0.
    ''' </summary>
    Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
        '-----------------------------------------------------------------------
        ' 機能説明   : 曜日名称の取得処理
        ' 返り値     : 名称
        ' 機能説明   : 曜日が入ったintを引数とする
        '-----------------------------------------------------------------------
        Return myWeekDayName(intWeekDay)
    End Function

    ''' <summary>
    ''' IsDate runs first so that CDate is never called on text it cannot parse. Unparseable or
    ''' empty input returns an empty string. Both calls follow the current culture's date formats.
    ''' </summary>
    Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
        '-----------------------------------------------------------------------
        ' 機能説明   : 曜日名称の取得処理
        ' 返り値     : 名称
        ' 機能説明   : 年月日が入ったintを引数とする
        '-----------------------------------------------------------------------
        If (IsDate(strDate)) Then
            ' Weekday returns 1 for Sunday through 7 for Saturday, and subtracting 1 gives the
            ' zero-based index. For example, a Wednesday gives Weekday 4 and then index 3.
            Return (GetWeekDayName(Weekday(CDate(strDate)) - 1))
        Else
            Return ("")
        End If
    End Function

    ''' <summary>
    ''' Pushes new admin settings into both IP filtering views, admission first and rejection
    ''' second, through late-bound calls.
    ''' </summary>
    Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As DataObjectV65.Device.CDeviceAdminSetting)

        Dim objMfpAdmissionSetting As Object = Me.myAbstractMfpView(TreeItem_IpFilterAdmission)
        ' ResetObjectToGUI loads the settings object into the view before ReviewSubItem is called,
        ' so the review sees the new data.
        CallByName(objMfpAdmissionSetting, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
        CallByName(objMfpAdmissionSetting, "ReviewSubItem", CallType.Method)
        ' Clearing the variable releases only this local reference. The view stays in
        ' myAbstractMfpView.
        objMfpAdmissionSetting = Nothing

        Dim objMfpRejectionSetting As Object = Me.myAbstractMfpView(TreeItem_IpFilterRejection)
        ' The rejection view receives the same settings object and follows the same
        ' reset-then-review order as the admission view.
        CallByName(objMfpRejectionSetting, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
        CallByName(objMfpRejectionSetting, "ReviewSubItem", CallType.Method)
        objMfpRejectionSetting = Nothing

    End Sub



End Class
End Namespace
