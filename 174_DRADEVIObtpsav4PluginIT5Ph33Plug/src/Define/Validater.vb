' Keeps one definition object per device-setting area in shared fields and checks caller-supplied
' setting objects against them. Init prepares the define-file controller. Each InitXxx then loads
' schema elements from a named WSDL description into mySchemas, creates a fresh definition object,
' binds its CDefineItem members to matching elements with setSchemaToObjects, and fills them from
' a tab-separated text file with setFileToObjects, sometimes adjusting ranges afterwards from
' device or market-area data. Each Execute/Executes overload passes the object under check and the
' matching definition to a Valid routine, turning any exception into ERR_STATUS.System and False.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects

Namespace Define
    ''' <summary>
    ''' チェック機能管理クラス
    ''' </summary>
    Public Class Validater
        '==================================================================
        '           チェック機能クラス
        '==================================================================
        ''' <summary>PSDAファイルパス</summary>
        Private Shared myPsdaFilePath As String
        ''' <summary>エラーステータス</summary>
        Private Shared myErrorStatus As Constant.Fixed.ERR_STATUS
        ''' <summary>エラーフォーマットパターン</summary>
        Private Shared myErrorFormatPatternValue As String
        ''' <summary>エラーリスト位置</summary>
        Private Shared myErrorArrayPoint As Integer
        'AUTH_SETTING
        Private Shared myErrorItem_AUTH_SETTING As Constant.Fixed.AUTH_SETTING
        'AUTH_SETTING AUTHENTICATION_SERVER_INFO
        Private Shared myErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO As Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO
        'TRACK_SETTING        
        Private Shared myErrorItem_TRACK_SETTING As Constant.Fixed.TRACK_SETTING
        ' TRACK_COUNTER
        Private Shared myErrorItem_TRACK_COUNTER As Constant.Fixed.TRACK_COUNTER
        'AUTH_USER_SETTING
        Private Shared myErrorItem_AUTH_USER_SETTING As Constant.Fixed.AUTH_USER_SETTING
        'AUTH_COUNTER
        Private Shared myErrorItem_AUTH_COUNTER As Constant.Fixed.AUTH_COUNTER
        'ABBR
        Private Shared myErrorItem_ABBR As Constant.Fixed.ABBR
        'GROUP_ABBR
        Private Shared myErrorItem_GROUP_ABBR As Constant.Fixed.GROUP_ABBR
        'SCAN
        Private Shared myErrorItem_Scan As Constant.Fixed.SCAN
        ' FAX
        Private Shared myErrorItem_Fax As Constant.Fixed.FAX
        'SYSTEM
        Private Shared myErrorItem_System As Constant.Fixed.SYSTEM
        'TCPIP_GENERAL_IPSEC
        Private Shared myErrorItem_TCPIP_GENERAL_IPSEC As Constant.Fixed.TCPIP_GENERAL_IPSEC
        'MAIL_RECEIVE_SMTP
        Private Shared myErrorItem_MAIL_RECEIVE_SMTP As Constant.Fixed.MAIL_RECEIVE_SMTP
        'Web Dav Sever Setting
        Private Shared myErrorItem_WEBDAVSERVER As Constant.Fixed.WEBDAVSERVER
        'Web Dav Setting
        Private Shared myErrorItem_WEBDAV As Constant.Fixed.WEBDAV
        'Web ServiceSetting
        Private Shared myErrorItem_WEBSERVICE As Constant.Fixed.WEBSERVICE
        'RegApplist
        Private Shared myErrorItem_REGAPPLIST As Constant.Fixed.REGAPPLIST
        'AUTH_CASHDATA_LIST
        Private Shared myErrorItem_AUTH_CASHDATA As Constant.Fixed.AUTH_CASHDATA_LIST
        ' Server Down Limit
        Private Shared myErrorItem_SERVERDOWNLIMIT As Constant.Fixed.SERVERDOWNLIMIT
        'Admin
        Private Shared myErrorItem_ADMIN_NETWORK_IPFILTERING_ADDRESSRANGE_SETTING As Constant.Fixed.ADDRESSRANGE

        ''' <summary>エラーリスト</summary>
        Private Shared myErrorLists As New ArrayList
        ' Schema
        Private Shared mySchemas As New ArrayList
        '==================================================================
        ' モジュールで使用するspec作成用クラス
        '==================================================================
        ' Auth
        Private Shared myDefAuthSetting As New Auth.CAuthSetting
        ''' <summary>
        ''' Starts as an empty instance when the type loads. InitAuth_AuthSettingServerInfo later
        ''' replaces it with a Copy of the server-info node inside myDefAuthSetting, so editing it
        ''' afterwards does not change myDefAuthSetting. No check in this class reads it; the
        ''' server-info check reads myDefAuthSetting directly.
        ''' </summary>
        Private Shared myDefAuthSettingServerInfo As New Auth.Parameter.AuthSetting.CAuthenticationServerInfo
        ''' <summary>
        ''' Replaced by InitAuth_TrackSetting and passed to the track-setting check. If that Init
        ''' has not run, the check compares against this unfilled instance.
        ''' </summary>
        Private Shared myDefTrackSetting As New Auth.CTrackSetting
        ''' <summary>
        ''' Replaced by InitAuth_TrackCounter. It is read only by the CTrackCounter overload of
        ''' Execute.
        ''' </summary>
        Private Shared myDefTrackCounter As New Auth.CTrackCounter
        ''' <summary>
        ''' Replaced by InitAuth_AuthUserSetting. The CAuthUserSetting check compares against
        ''' whatever instance this field holds at call time.
        ''' </summary>
        Private Shared myDefAuthUserSetting As New Auth.CAuthUserSetting
        ''' <summary>
        ''' Replaced by InitAuth_AuthCounter from the AuthCounter schema and AuthCounter.txt.
        ''' </summary>
        Private Shared myDefAuthCounter As New Auth.CAuthCounter
        ' Address
        Private Shared myDefAbbr As New Address.CAbbr
        ''' <summary>
        ''' Replaced by InitAddress_GroupAbbr. Its file keys use the prefix TypeAppReqSetGroupAbbr
        ''' rather than the class name.
        ''' </summary>
        Private Shared myDefGroupAbbr As New Address.CGroupAbbr
        ''' <summary>
        ''' Replaced by InitAddress_ProgramKey. The ProgramKey check also passes the caller's
        ''' IsPrefixSuffix flag alongside this object.
        ''' </summary>
        Private Shared myDefProgramKey As New Address.CProgramKey
        ' DeviceInfoDetail
        Private Shared myDefBonjour As New DeviceInfoDetail.CBonjour
        ''' <summary>
        ''' Shared by two checks: the whole IP filtering object and the single address-range
        ''' parameter. One call to InitDevicePermanentSetting_Filtering prepares both.
        ''' </summary>
        Private Shared myDefFiltering As New DeviceInfoDetail.CFiltering
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_FtpClient from FtpClient.txt.
        ''' </summary>
        Private Shared myDefFtpClient As New DeviceInfoDetail.CFtpClient
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_Ipp. It is read only by the CIpp overload of
        ''' Executes.
        ''' </summary>
        Private Shared myDefIpp As New DeviceInfoDetail.CIpp
        ''' <summary>
        ''' After loading from Ldap.txt, InitDevicePermanentSetting_Ldap may overwrite
        ''' ServerList.Server.MaxResult.Max depending on the device's LDAP search support. The LDAP
        ''' check therefore depends on the device passed to that Init.
        ''' </summary>
        Private Shared myDefLdap As New DeviceInfoDetail.CLdap
        ''' <summary>
        ''' Used by two checks: the whole mail-receive object and the print-limit parameter, which
        ''' also returns a message through a ByRef string.
        ''' </summary>
        Private Shared myDefMailReceive As New DeviceInfoDetail.CMailReceive
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_MailSend from the MailSend schema and
        ''' MailSend.txt.
        ''' </summary>
        Private Shared myDefMailSend As New DeviceInfoDetail.CMailSend
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_Ntp from Ntp.txt.
        ''' </summary>
        Private Shared myDefNtp As New DeviceInfoDetail.CNtp
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_RawPort from RawPort.txt.
        ''' </summary>
        Private Shared myDefRawPort As New DeviceInfoDetail.CRawPort
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_Snmp. The SNMP check adds the caller's
        ''' security-level flag when it uses this object.
        ''' </summary>
        Private Shared myDefSnmp As New DeviceInfoDetail.CSnmp
        ''' <summary>
        ''' Filled from System(Info).txt rather than System.txt. It is compared with a
        ''' CDeviceGeneralInfo object, not a network object.
        ''' </summary>
        Private Shared myDefSystem As New DeviceInfoDetail.CSystem
        ''' <summary>
        ''' One definition serves six checks: the TCP/IP general object, its IPv6 address, IPsec,
        ''' IKE info, IPsec SA info and PFS info parameters. All six depend on
        ''' InitDevicePermanentSetting_TcpipGeneral.
        ''' </summary>
        Private Shared myDefTcpipGeneral As New DeviceInfoDetail.CTcpipGeneral
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_TcpSocket. The TCP socket check also passes the
        ''' caller's device object through.
        ''' </summary>
        Private Shared myDefTcpSocket As New DeviceInfoDetail.CTcpSocket
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_WindowsNetwork from WindowsNetwork.txt.
        ''' </summary>
        Private Shared myDefWindowsNetwork As New DeviceInfoDetail.CWindowsNetwork
        ''' <summary>
        ''' Separate from myDefNetworkFax below, which belongs to the permanent-setting group. No
        ''' InitXxx in this class reassigns this field, so DefDeviceInfoDetail_NetworkFax returns
        ''' the instance created here.
        ''' </summary>
        Private Shared myDefNetworkFaxDetail As New DeviceInfoDetail.CNetworkFax
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_SMime. The schema key used is Smime, and the
        ''' S/MIME check compares CSmimeSetting objects with it.
        ''' </summary>
        Private Shared myDefSMime As New DeviceInfoDetail.CSMime

        ''' <summary>
        ''' Shared by three checks: the MailReceiveSmtp object, its auth-setting parameter and its
        ''' domain-info parameter.
        ''' </summary>
        Private Shared myDefMailReceiveSmtp As New DeviceInfoDetail.CMailReceiveSmtp
        ''' <summary>
        ''' Its schema comes from the Http description file, not a WebDav-named one, under the
        ''' WebDavServerSetting key.
        ''' </summary>
        Private Shared myDefWebDavServerSetting As New DeviceInfoDetail.CWebDavServerSetting        
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_WebDav using the WebDavSetting key for both
        ''' schema and file.
        ''' </summary>
        Private Shared myDefWebDavSetting As New DeviceInfoDetail.CWebDavSetting
        ''' <summary>
        ''' One definition serves five checks: web service, print service, scan service, distributed
        ''' scan and DPWS extension settings. All depend on InitDevicePermanentSetting_WebService.
        ''' </summary>
        Private Shared myDefWebServiceSetting As New DeviceInfoDetail.CWebServiceSetting
        ' DevicePermanentSetting
        Private Shared myDefAdmin As New DevicePermanentSetting.CAdmin
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_DateTime. It is compared with CDateTimeSetting
        ''' objects.
        ''' </summary>
        Private Shared myDefDateTime As New DevicePermanentSetting.CDateTime
        ''' <summary>
        ''' Rewritten in two places: InitDevicePermanentSetting_Fax builds it, and every Fax check
        ''' overwrites its receive-time Min and Max with bounds chosen from the market area passed
        ''' to that check.
        ''' </summary>
        Private Shared myDefFax As New DevicePermanentSetting.CFax
        ''' <summary>
        ''' InitDevicePermanentSetting_Fax points this field at the FaxSenderInfo node inside the
        ''' newly built myDefFax, without copying. Changes made through either reference are visible
        ''' through the other.
        ''' </summary>
        Private Shared myDefFaxSenderInfo As New DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo
        ''' <summary>
        ''' Filled from Power.txt, then InitDevicePermanentSetting_Power overwrites the SleepMode
        ''' and LowPower Min and Max from device flags. Values read from the file for those four
        ''' bounds do not survive.
        ''' </summary>
        Private Shared myDefPower As New DevicePermanentSetting.CPower
        ''' <summary>
        ''' Used by both the Execute and Executes overloads for CScan, which call Scan.Valid and
        ''' Scan.Valids respectively.
        ''' </summary>
        Private Shared myDefScan As New DevicePermanentSetting.CScan
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_WeeklyTimer from WeeklyTimer.txt.
        ''' </summary>
        Private Shared myDefWeeklyTimer As New DevicePermanentSetting.CWeeklyTimer
        ''' <summary>
        ''' Loaded from the SetWorkingDaySetting description under the
        ''' TypeAppReqSetWorkingDaySetting key. That key is also the required prefix for lines in
        ''' WorkingDaySetting.txt.
        ''' </summary>
        Private Shared myDefWorkingDayInf As New DevicePermanentSetting.CWorkingDayInf
        ''' <summary>
        ''' Filled from NetworkFax(Info).txt. It is a different object from myDefNetworkFaxDetail.
        ''' </summary>
        Private Shared myDefNetworkFax As New DevicePermanentSetting.CNetworkFax
        ''' <summary>
        ''' Replaced by InitDevicePermanentSetting_ReferLicence. It is compared with
        ''' CReferLicenceSetting objects.
        ''' </summary>
        Private Shared myDefReferLicence As New DevicePermanentSetting.CReferLicence
        ''' <summary>
        ''' Replaced by InitAddress_PageNameList. Its key TypeAppReqSetProgramPageName must prefix
        ''' every line of ProgramPageNameSetting.txt.
        ''' </summary>
        Private Shared myDefPageName As New Address.CProgramPageName
        ''' <summary>
        ''' No InitXxx in this class reassigns this field. The Box check compares against the
        ''' instance created here when the type loads.
        ''' </summary>
        Private Shared myDefBox As New DevicePermanentSetting.CBox

        ''' <summary>
        ''' InitAuth_AuthDataSearch replaces this with a Copy of myDefAuthSetting.AuthDataSearch.
        ''' InitAuth_AuthSetting must therefore run first, or the copy comes from the initial empty
        ''' object.
        ''' </summary>
        Private Shared myDefAuthDataSearch As New Auth.Parameter.AuthSetting.CAuthDataSearch
        ''' <summary>
        ''' Set the same way as the field above, by copying
        ''' myDefAuthSetting.PrintEasyAuthentication, so it also depends on InitAuth_AuthSetting
        ''' having run.
        ''' </summary>
        Private Shared myDefPrintEasyAuthentication As New Auth.Parameter.AuthSetting.CPrintEasyAuthentication
        ''' <summary>
        ''' Loaded from the Network description file under the AndroidPanel key and from
        ''' AndroidPanel.txt.
        ''' </summary>
        Private Shared myDefAndroidPanel As New DevicePermanentSetting.CAndroidPanel
        ''' <summary>
        ''' No InitXxx in this class reassigns it. The AppGroup check validates with flags only and
        ''' does not pass this object.
        ''' </summary>
        Private Shared myDefAppGroup As New DevicePermanentSetting.CAppGroup
        ''' <summary>
        ''' InitDevicePermanentSetting_RegAppList fills this from the same Scan schema and Scan.txt
        ''' used for myDefScan, but into a separate CRegAppListDefault instance.
        ''' </summary>
        Private Shared myDefRegApp As New DevicePermanentSetting.CRegAppListDefault
        ''' <summary>
        ''' No InitXxx in this class reassigns it. The cache-expiration check passes it together
        ''' with the caller's CAuthMode.
        ''' </summary>
        Private Shared myDefCashData As New Auth.Parameter.AuthSetting.CAuthCashExpirationDate

        ''' <summary>デフォルト設定クラスを作成する為の取得元クラス。
        ''' デフォルト値を取得するクラスの名前と同じプロパティーである必要がある。</summary>
        ' Auth
        Public Shared ReadOnly Property DefAuth_AuthSetting() As Auth.CAuthSetting
            Get
                ' Returns whichever instance the field holds now. Each InitXxx assigns a new
                ' object rather than editing the old one, so a reference a caller keeps from
                ' before an Init still points to the old definition.
                Return myDefAuthSetting
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_AuthSettingServerInfo() As Auth.Parameter.AuthSetting.CAuthenticationServerInfo
            Get
                ' Returns the Copy made by InitAuth_AuthSettingServerInfo, or the initial empty
                ' object if that Init never ran.
                Return myDefAuthSettingServerInfo
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_TrackSetting() As Auth.CTrackSetting
            Get
                ' Reflects the last InitAuth_TrackSetting call.
                Return myDefTrackSetting
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_TrackCounter() As Auth.CTrackCounter
            Get
                ' Reflects the last InitAuth_TrackCounter call.
                Return myDefTrackCounter
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_AuthUserSetting() As Auth.CAuthUserSetting
            Get
                ' Reflects the last InitAuth_AuthUserSetting call.
                Return myDefAuthUserSetting
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_AuthCounter() As Auth.CAuthCounter
            Get
                ' Reflects the last InitAuth_AuthCounter call.
                Return myDefAuthCounter
            End Get
        End Property

        ' Address
        Public Shared ReadOnly Property DefAddress_Abbr() As Address.CAbbr
            Get
                ' Reflects the last InitAddress_Abbr call. The flag passed to that Init does not
                ' change what this returns.
                Return myDefAbbr
            End Get
        End Property

        Public Shared ReadOnly Property DefAddress_GroupAbbr() As Address.CGroupAbbr
            Get
                ' Reflects the last InitAddress_GroupAbbr call.
                Return myDefGroupAbbr
            End Get
        End Property

        Public Shared ReadOnly Property DefAddress_ProgramKey() As Address.CProgramKey
            Get
                ' Reflects the last InitAddress_ProgramKey call.
                Return myDefProgramKey
            End Get
        End Property

        ' DeviceInfoDetail
        Public Shared ReadOnly Property DefDeviceInfoDetail_Bonjour() As DeviceInfoDetail.CBonjour
            Get
                ' Reflects the last InitDevicePermanentSetting_Bonjour call.
                Return myDefBonjour
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_Filtering() As DeviceInfoDetail.CFiltering
            Get
                ' The same object is used by both the IP filtering check and the address-range
                ' check.
                Return myDefFiltering
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_FtpClient() As DeviceInfoDetail.CFtpClient
            Get
                ' Reflects the last InitDevicePermanentSetting_FtpClient call.
                Return myDefFtpClient
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_Ipp() As DeviceInfoDetail.CIpp
            Get
                ' Reflects the last InitDevicePermanentSetting_Ipp call.
                Return myDefIpp
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_Ldap() As DeviceInfoDetail.CLdap
            Get
                ' MaxResult.Max in this object may be the value forced in
                ' InitDevicePermanentSetting_Ldap rather than the one from Ldap.txt.
                Return myDefLdap
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_MailReceive() As DeviceInfoDetail.CMailReceive
            Get
                ' Reflects the last InitDevicePermanentSetting_MailReceive call.
                Return myDefMailReceive
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_MailSend() As DeviceInfoDetail.CMailSend
            Get
                ' Reflects the last InitDevicePermanentSetting_MailSend call.
                Return myDefMailSend
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_Ntp() As DeviceInfoDetail.CNtp
            Get
                ' Reflects the last InitDevicePermanentSetting_Ntp call.
                Return myDefNtp
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_RawPort() As DeviceInfoDetail.CRawPort
            Get
                ' Reflects the last InitDevicePermanentSetting_RawPort call.
                Return myDefRawPort
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_Snmp() As DeviceInfoDetail.CSnmp
            Get
                ' Reflects the last InitDevicePermanentSetting_Snmp call.
                Return myDefSnmp
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_System() As DeviceInfoDetail.CSystem
            Get
                ' Reflects the last InitDevicePermanentSetting_System call.
                Return myDefSystem
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_TcpipGeneral() As DeviceInfoDetail.CTcpipGeneral
            Get
                ' The same object backs every TCP/IP, IPv6 and IPsec related check.
                Return myDefTcpipGeneral
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_TcpSocket() As DeviceInfoDetail.CTcpSocket
            Get
                ' Reflects the last InitDevicePermanentSetting_TcpSocket call.
                Return myDefTcpSocket
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_WindowsNetwork() As DeviceInfoDetail.CWindowsNetwork
            Get
                ' Reflects the last InitDevicePermanentSetting_WindowsNetwork call.
                Return myDefWindowsNetwork
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_NetworkFax() As DeviceInfoDetail.CNetworkFax
            Get
                ' Returns myDefNetworkFaxDetail, not myDefNetworkFax. The permanent-setting object
                ' is returned by DefDevicePermanentSetting_NetworkFax instead.
                Return myDefNetworkFaxDetail
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_SMime() As DeviceInfoDetail.CSMime
            Get
                ' Reflects the last InitDevicePermanentSetting_SMime call.
                Return myDefSMime
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_MailReceiveSmtp() As DeviceInfoDetail.CMailReceiveSmtp
            Get
                ' Reflects the last InitDevicePermanentSetting_MailReceiveSmtp call.
                Return myDefMailReceiveSmtp
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_WebDavServer() As DeviceInfoDetail.CWebDavServerSetting
            Get
                ' Reflects the last InitDevicePermanentSetting_WebDavServerSetting call.
                Return myDefWebDavServerSetting
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_WebDav() As DeviceInfoDetail.CWebDavSetting
            Get
                ' Reflects the last InitDevicePermanentSetting_WebDav call.
                Return myDefWebDavSetting
            End Get
        End Property

        Public Shared ReadOnly Property DefDeviceInfoDetail_WebService() As DeviceInfoDetail.CWebServiceSetting
            Get
                ' The same object backs all five web-service related checks.
                Return myDefWebServiceSetting
            End Get
        End Property


        ' DevicePermanentSetting
        Public Shared ReadOnly Property DefDevicePermanentSetting_Admin() As DevicePermanentSetting.CAdmin
            Get
                ' Reflects the last InitDevicePermanentSetting_Admin call.
                Return myDefAdmin
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_DateTime() As DevicePermanentSetting.CDateTime
            Get
                ' Reflects the last InitDevicePermanentSetting_DateTime call.
                Return myDefDateTime
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_Fax() As DevicePermanentSetting.CFax
            Get
                ' Receive-time Min and Max here follow the market area of the most recent Fax
                ' check, or of InitDevicePermanentSetting_Fax if no check has run since.
                Return myDefFax
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_FaxSenderInfo() As DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo
            Get
                ' Returns the node referenced inside myDefFax, so it changes along with that
                ' object.
                Return myDefFaxSenderInfo
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_Power() As DevicePermanentSetting.CPower
            Get
                ' SleepMode and LowPower bounds here are the values forced by
                ' InitDevicePermanentSetting_Power, not those from Power.txt.
                Return myDefPower
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_Scan() As DevicePermanentSetting.CScan
            Get
                ' Reflects the last InitDevicePermanentSetting_Scan call.
                Return myDefScan
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_WeeklyTimer() As DevicePermanentSetting.CWeeklyTimer
            Get
                ' Reflects the last InitDevicePermanentSetting_WeeklyTimer call.
                Return myDefWeeklyTimer
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_WorkingDay() As DevicePermanentSetting.CWorkingDayInf
            Get
                ' Reflects the last InitDevicePermanentSetting_WorkingDayInf call.
                Return myDefWorkingDayInf
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_NetworkFax() As DevicePermanentSetting.CNetworkFax
            Get
                ' Returns the permanent-setting NetworkFax definition filled from
                ' NetworkFax(Info).txt.
                Return myDefNetworkFax
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_ReferLicence() As DevicePermanentSetting.CReferLicence
            Get
                ' Reflects the last InitDevicePermanentSetting_ReferLicence call.
                Return myDefReferLicence
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_Box() As DevicePermanentSetting.CBox
            Get
                ' Always the instance created when the type loads, because no Init in this class
                ' replaces it.
                Return myDefBox
            End Get
        End Property


        Public Shared ReadOnly Property DefDevicePermanentSetting_AndroidPanel() As DevicePermanentSetting.CAndroidPanel
            Get
                ' Reflects the last InitDevicePermanentSetting_AndroidPanel call.
                Return myDefAndroidPanel
            End Get
        End Property
        Public Shared ReadOnly Property DefAddress_PageName() As Address.CProgramPageName
            Get
                ' Reflects the last InitAddress_PageNameList call.
                Return myDefPageName
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_AuthDataSearch() As Auth.Parameter.AuthSetting.CAuthDataSearch
            Get
                ' Returns the Copy taken from myDefAuthSetting, which is independent of later
                ' changes to myDefAuthSetting.
                Return myDefAuthDataSearch
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_PrintEasyAuthentication() As Auth.Parameter.AuthSetting.CPrintEasyAuthentication
            Get
                ' Returns the Copy taken from myDefAuthSetting by
                ' InitAuth_PrintEasyAuthentication.
                Return myDefPrintEasyAuthentication
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_AppGroup() As DevicePermanentSetting.CAppGroup
            Get
                ' Always the instance created when the type loads, because no Init in this class
                ' replaces it.
                Return myDefAppGroup
            End Get
        End Property

        Public Shared ReadOnly Property DefDevicePermanentSetting_RegAppList() As DevicePermanentSetting.CRegAppListDefault
            Get
                ' Reflects the last InitDevicePermanentSetting_RegAppList call.
                Return myDefRegApp
            End Get
        End Property

        Public Shared ReadOnly Property DefAuth_CashExpirationDate() As Auth.Parameter.AuthSetting.CAuthCashExpirationDate
            Get
                ' Always the instance created when the type loads, because no Init in this class
                ' replaces it.
                Return myDefCashData
            End Get
        End Property

        ''' <summary>
        ''' エラーステータス
        ''' </summary>
        Public Shared Property ErrorStatus() As Constant.Fixed.ERR_STATUS
            Get
                ' Every check in this class sets this to System when its Valid call throws. No
                ' method here resets it, so a caller that wants a fresh reading must set it before
                ' checking.
                Return myErrorStatus
            End Get
            Set(ByVal value As Constant.Fixed.ERR_STATUS)
                ' The setter lets callers or Valid routines store a status; the checks here only
                ' ever write System.
                myErrorStatus = value
            End Set
        End Property

        ''' <summary>
        ''' エラーフォーマットパターン
        ''' </summary>
        Public Shared Property ErrorFormatPatternValue() As String
            Get
                ' Stored for callers; no method in this class reads or writes it apart from this
                ' property.
                Return myErrorFormatPatternValue
            End Get
            Set(ByVal value As String)
                ' Plain storage with no validation; any string, including Nothing, is accepted.
                myErrorFormatPatternValue = value
            End Set
        End Property
        ''' <summary>
        ''' エラーリスト位置
        ''' </summary>
        Public Shared Property ErrorArrayPoint() As Integer
            Get
                ' Stored for callers; no method in this class reads or writes it apart from this
                ' property.
                Return myErrorArrayPoint
            End Get
            Set(ByVal value As Integer)
                ' No range check is made, so negative values are kept as given.
                myErrorArrayPoint = value
            End Set
        End Property

        ''' <summary>
        ''' エラーリスト
        ''' </summary>
        Public Shared Property ErrorLists() As ArrayList
            Get
                ' Starts as an empty ArrayList created when the type loads. The getter returns the
                ' live list, so callers that add to it change the shared state directly.
                Return myErrorLists
            End Get
            Set(ByVal value As ArrayList)
                ' Assigning replaces the shared list for all later readers.
                myErrorLists = value
            End Set
        End Property
        ''' <summary>
        ''' エラーデータアイテム保持用変数()
        ''' </summary>
        ''' <remarks>
        ''' エラーデータアイテム保持用変数を定義します。
        ''' 画面⇔PssconfigFileControllerクラス間で値の受け渡しを行う際に使用します。
        ''' 
        ''' </remarks>
        '  AUTH_SETTING
        Public Shared Property ErrorItem_AUTH_SETTING() As Constant.Fixed.AUTH_SETTING
            Get
                ' Each ErrorItem property below is plain shared storage for one enum value.
                ' Nothing in this class reads or writes them except through these accessors.
                Return myErrorItem_AUTH_SETTING
            End Get
            Set(ByVal value As Constant.Fixed.AUTH_SETTING)
                ' No check is made that the value is a defined member of the enum.
                myErrorItem_AUTH_SETTING = value
            End Set
        End Property
        ' AUTH_SETTING_AUTHENTICATION_SERVER_INFO
        Public Shared Property ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO() As Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO
            Get
                ' Holds the server-info error item alongside the general auth-setting item above.
                Return myErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO
            End Get
            Set(ByVal value As Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO)
                myErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = value
            End Set
        End Property
        ' TRACK_SETTING
        Public Shared Property ErrorItem_TRACK_SETTING() As Constant.Fixed.TRACK_SETTING
            Get
                ' Plain storage for the track-setting error item.
                Return myErrorItem_TRACK_SETTING
            End Get
            Set(ByVal value As Constant.Fixed.TRACK_SETTING)
                myErrorItem_TRACK_SETTING = value
            End Set
        End Property
        ' TRACK_COUNTER
        Public Shared Property ErrorItem_TRACK_COUNTER() As Constant.Fixed.TRACK_COUNTER
            Get
                ' Plain storage for the track-counter error item.
                Return myErrorItem_TRACK_COUNTER
            End Get
            Set(ByVal value As Constant.Fixed.TRACK_COUNTER)
                myErrorItem_TRACK_COUNTER = value
            End Set
        End Property
        ' AUTH_USER_SETTING
        Public Shared Property ErrorItem_AUTH_USER_SETTING() As Constant.Fixed.AUTH_USER_SETTING
            Get
                ' Plain storage for the auth-user-setting error item.
                Return myErrorItem_AUTH_USER_SETTING
            End Get
            Set(ByVal value As Constant.Fixed.AUTH_USER_SETTING)
                myErrorItem_AUTH_USER_SETTING = value
            End Set
        End Property
        ' AUTH_COUNTER
        Public Shared Property ErrorItem_AUTH_COUNTER() As Constant.Fixed.AUTH_COUNTER
            Get
                ' Plain storage for the auth-counter error item.
                Return myErrorItem_AUTH_COUNTER
            End Get
            Set(ByVal value As Constant.Fixed.AUTH_COUNTER)
                myErrorItem_AUTH_COUNTER = value
            End Set
        End Property
        ' ABBR
        Public Shared Property ErrorItem_ABBR() As Constant.Fixed.ABBR
            Get
                ' Plain storage for the abbreviation error item.
                Return myErrorItem_ABBR
            End Get
            Set(ByVal value As Constant.Fixed.ABBR)
                myErrorItem_ABBR = value
            End Set
        End Property
        ' GROUP_ABBR
        Public Shared Property ErrorItem_GROUP_ABBR() As Constant.Fixed.GROUP_ABBR
            Get
                ' Plain storage for the group-abbreviation error item.
                Return myErrorItem_GROUP_ABBR
            End Get
            Set(ByVal value As Constant.Fixed.GROUP_ABBR)
                myErrorItem_GROUP_ABBR = value
            End Set
        End Property
        ' SCAN
        Public Shared Property ErrorItem_SCAN() As Constant.Fixed.SCAN
            Get
                ' The backing field name uses different casing from the property name, which VB
                ' treats the same way anyway.
                Return myErrorItem_Scan
            End Get
            Set(ByVal value As Constant.Fixed.SCAN)
                myErrorItem_Scan = value
            End Set
        End Property
        ' FAX
        Public Shared Property ErrorItem_FAX() As Constant.Fixed.FAX
            Get
                ' Plain storage for the fax error item.
                Return myErrorItem_Fax
            End Get
            Set(ByVal value As Constant.Fixed.FAX)
                myErrorItem_Fax = value
            End Set
        End Property
        ' SYSTEM
        Public Shared Property ErrorItem_SYSTEM() As Constant.Fixed.SYSTEM
            Get
                ' Plain storage for the system error item.
                Return myErrorItem_System
            End Get
            Set(ByVal value As Constant.Fixed.SYSTEM)
                myErrorItem_System = value
            End Set
        End Property
        ' TCPIP_GENERAL_IPSEC
        Public Shared Property ErrorItem_TCPIP_GENERAL_IPSEC() As Constant.Fixed.TCPIP_GENERAL_IPSEC
            Get
                ' Plain storage for the IPsec error item.
                Return myErrorItem_TCPIP_GENERAL_IPSEC
            End Get
            Set(ByVal value As Constant.Fixed.TCPIP_GENERAL_IPSEC)
                myErrorItem_TCPIP_GENERAL_IPSEC = value
            End Set
        End Property
        ' MAIL_RECEIVE_SMTP
        Public Shared Property ErrorItem_MAIL_RECEIVE_SMTP() As Constant.Fixed.MAIL_RECEIVE_SMTP
            Get
                ' Plain storage for the SMTP mail-receive error item.
                Return myErrorItem_MAIL_RECEIVE_SMTP
            End Get
            Set(ByVal value As Constant.Fixed.MAIL_RECEIVE_SMTP)
                myErrorItem_MAIL_RECEIVE_SMTP = value
            End Set
        End Property

        ' WEB DAV SEVER SETTING
        Public Shared Property ErrorItem_WEBDAVSERVER() As Constant.Fixed.WEBDAVSERVER
            Get
                ' Plain storage for the WebDAV server error item.
                Return myErrorItem_WEBDAVSERVER
            End Get
            Set(ByVal value As Constant.Fixed.WEBDAVSERVER)
                myErrorItem_WEBDAVSERVER = value
            End Set
        End Property

        ' WEB DAV SETTING
        Public Shared Property ErrorItem_WEBDAV() As Constant.Fixed.WEBDAV
            Get
                ' Plain storage for the WebDAV error item.
                Return myErrorItem_WEBDAV
            End Get
            Set(ByVal value As Constant.Fixed.WEBDAV)
                myErrorItem_WEBDAV = value
            End Set
        End Property

        ' WEB SERVICE SETTING
        Public Shared Property ErrorItem_WEBSERVICE() As Constant.Fixed.WEBSERVICE
            Get
                ' Plain storage for the web service error item.
                Return myErrorItem_WEBSERVICE
            End Get
            Set(ByVal value As Constant.Fixed.WEBSERVICE)
                myErrorItem_WEBSERVICE = value
            End Set
        End Property

        ' REGAPPLIST
        Public Shared Property ErrorItem_REGAPPLIST() As Constant.Fixed.REGAPPLIST
            Get
                ' Plain storage for the registered-application-list error item.
                Return myErrorItem_REGAPPLIST
            End Get
            Set(ByVal value As Constant.Fixed.REGAPPLIST)
                myErrorItem_REGAPPLIST = value
            End Set
        End Property

        ' AUTH_CASHDATA_LIST
        Public Shared Property ErrorItem_AUTHCASHDATA() As Constant.Fixed.AUTH_CASHDATA_LIST
            Get
                ' The property name ErrorItem_AUTHCASHDATA differs from its field name; callers
                ' must use the property name.
                Return myErrorItem_AUTH_CASHDATA
            End Get
            Set(ByVal value As Constant.Fixed.AUTH_CASHDATA_LIST)
                myErrorItem_AUTH_CASHDATA = value
            End Set
        End Property

        ' SERVERDOWNLIMIT
        Public Shared Property ErrorItem_SERVERDOWNLIMIT() As Constant.Fixed.SERVERDOWNLIMIT
            Get
                ' Plain storage for the server-down-limit error item.
                Return myErrorItem_SERVERDOWNLIMIT
            End Get
            Set(ByVal value As Constant.Fixed.SERVERDOWNLIMIT)
                myErrorItem_SERVERDOWNLIMIT = value
            End Set
        End Property

        'ADDRESSRANGE
        Public Shared Property ErrorItem_ADMIN_NETWORK_IPFILTERING_ADDRESSRANGE_SETTING() As Constant.Fixed.ADDRESSRANGE
            Get
                ' Plain storage for the address-range error item.
                Return myErrorItem_ADMIN_NETWORK_IPFILTERING_ADDRESSRANGE_SETTING
            End Get
            Set(ByVal value As Constant.Fixed.ADDRESSRANGE)
                myErrorItem_ADMIN_NETWORK_IPFILTERING_ADDRESSRANGE_SETTING = value
            End Set
        End Property
        ''' <summary>
        ''' チェック機能の初期化
        ''' </summary>
        ''' <remarks>
        ''' 必ず最初に呼び出してください。
        ''' </remarks>
        Public Shared Sub Init(ByVal strDataFolderPath As String, ByVal strMarketArea As String, ByVal blnIsLocalFileManagement As Boolean, ByVal strHostAddress As String)

            ' The controller receives the data folder and market area first. setFileToObjects
            ' later builds every definition file path from
            ' DefineFileController.DefineMarketAreaFolderPath, so this call must come before any
            ' InitXxx.
            Utilitys.DefineFileController.Init(strDataFolderPath, strMarketArea)

            ' When files are managed locally, the host address is ignored and no WSDL setup call
            ' is made.
            If (blnIsLocalFileManagement = False) Then
                ' WSDLファイルのセットをする。
                Utilitys.DefineFileController.SetWSDLFile(strHostAddress)
            End If

        End Sub

        ''' <summary>
        ''' Auth_AuthSetting用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_AuthSettingのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_AuthSetting()
            '==================================================================
            ' Auth.AuthSetting用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_Authentication.wsdl")
            ' Every InitXxx follows the same order. It replaces mySchemas, creates a new
            ' definition object, binds it to the schema, then fills it from the file.
            ' setSchemaToObjects reads mySchemas implicitly, so the schema search must come first.
            ' The file step runs last, so its SetItems calls come after SetElement on the same
            ' item.
            mySchemas = objDescriptionInfo.SearchSehemas("AuthSetting")
            ' 定義クラスを定義
            myDefAuthSetting = New Auth.CAuthSetting
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefAuthSetting)

            '定義値をファイルから取得
            setFileToObjects(myDefAuthSetting, "AuthSetting", "AuthSetting.txt")

        End Sub
        ''' <summary>
        ''' Auth_AuthSettingServerInfo用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_AuthSettingServerInfoのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_AuthSettingServerInfo()
            '==================================================================
            ' Auth.AuthSetting.ServerInfo用。
            '==================================================================
            myDefAuthSettingServerInfo = myDefAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.AuthenticationServerInfo.Copy

        End Sub

        ''' <summary>
        ''' Auth_TrackSetting用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_TrackSettingのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_TrackSetting()
            '==================================================================
            ' Auth.TrackSetting用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetTrackSetting.wsdl")
            ' The schema key Track is also the prefix passed to setFileToObjects. Lines in
            ' Track.txt must therefore start with Track followed by a dot and the property path.
            mySchemas = objDescriptionInfo.SearchSehemas("Track")
            ' 定義クラスを定義
            myDefTrackSetting = New Auth.CTrackSetting
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefTrackSetting)

            '定義値をファイルから取得
            setFileToObjects(myDefTrackSetting, "Track", "Track.txt")

        End Sub
        ''' <summary>
        ''' Auth_TrackCounter用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_TrackCounterのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_TrackCounter()

            '==================================================================
            ' Auth.TrackCount用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetTrackCounter.wsdl")
            ' mySchemas now holds the TrackCounter elements until the next InitXxx replaces it.
            mySchemas = objDescriptionInfo.SearchSehemas("TrackCounter")
            ' 定義クラスを定義
            myDefTrackCounter = New Auth.CTrackCounter
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefTrackCounter)

            '定義値をファイルから取得
            setFileToObjects(myDefTrackCounter, "TrackCounter", "TrackCounter.txt")


        End Sub
        ''' <summary>
        ''' Auth_AuthUserSetting用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_AuthUserSettingのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_AuthUserSetting()

            '==================================================================
            ' Auth.AuthUser用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetUserAuthSetting.wsdl")
            ' The schema key and the file prefix are both AuthUserSetting. The description file is
            ' named SetUserAuthSetting.wsdl, not after the key.
            mySchemas = objDescriptionInfo.SearchSehemas("AuthUserSetting")
            ' 定義クラスを定義
            myDefAuthUserSetting = New Auth.CAuthUserSetting
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefAuthUserSetting)

            '定義値をファイルから取得
            setFileToObjects(myDefAuthUserSetting, "AuthUserSetting", "AuthUserSetting.txt")


        End Sub
        ''' <summary>
        ''' Auth_AuthCounter用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_AuthCounterのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_AuthCounter()
            '==================================================================
            ' Auth. AuthCounter用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetAuthCounter.wsdl")
            ' The schema key and the file prefix are both AuthCounter.
            mySchemas = objDescriptionInfo.SearchSehemas("AuthCounter")
            ' 定義クラスを定義
            myDefAuthCounter = New Auth.CAuthCounter
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefAuthCounter)

            '定義値をファイルから取得
            setFileToObjects(myDefAuthCounter, "AuthCounter", "AuthCounter.txt")

        End Sub

        ''' <summary>
        ''' Address_Abbr用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Address_Abbrのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAddress_Abbr(ByVal IsPrefixSuffix As Boolean)

            '==================================================================
            ' Address.Abbr用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetAbbr.wsdl")
            ' The Abbr elements replace whatever schema list the previous InitXxx left in
            ' mySchemas.
            mySchemas = objDescriptionInfo.SearchSehemas("Abbr")
            ' 定義クラスを定義
            myDefAbbr = New Address.CAbbr
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefAbbr)

            '定義値をファイルから取得
            setFileToObjects(myDefAbbr, "Abbr", "Abbr.txt")

        End Sub
        ''' <summary>
        ''' Address_GroupAbbr用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Address_GroupAbbrのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAddress_GroupAbbr()

            '==================================================================
            ' Address.GroupAbbr用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetGroupAbbr.wsdl")
            ' The schema key and the file prefix here are a request-type name rather than a class
            ' name. For example, a line whose first field is TypeAppReqSetGroupAbbr followed by a
            ' dot and a property path fills that item.
            mySchemas = objDescriptionInfo.SearchSehemas("TypeAppReqSetGroupAbbr")
            ' 定義クラスを定義
            myDefGroupAbbr = New Address.CGroupAbbr
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefGroupAbbr)

            '定義値をファイルから取得
            setFileToObjects(myDefGroupAbbr, "TypeAppReqSetGroupAbbr", "GroupAbbr.txt")

        End Sub
        ''' <summary>
        ''' Address_ProgramKey用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Address_ProgramKeyのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAddress_ProgramKey(ByVal IsPrefixSuffix As Boolean)

            '==================================================================
            ' Address.ProgramKey用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetProgramKey_ProgramKey.wsdl")
            ' The schema is found under the ProgramKey key of SetProgramKey_ProgramKey.wsdl.
            mySchemas = objDescriptionInfo.SearchSehemas("ProgramKey")
            ' 定義クラスを定義
            myDefProgramKey = New Address.CProgramKey
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefProgramKey)

            '定義値をファイルから取得
            setFileToObjects(myDefProgramKey, "ProgramKey", "ProgramKey.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Bonjour用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Bonjourのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Bonjour()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.Bonjour用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Bonjour.wsdl")
            ' The schema key and the file prefix are both Bonjour.
            mySchemas = objDescriptionInfo.SearchSehemas("Bonjour")
            ' 定義クラスを定義
            myDefBonjour = New DeviceInfoDetail.CBonjour
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefBonjour)

            '定義値をファイルから取得
            setFileToObjects(myDefBonjour, "Bonjour", "Bonjour.txt")

        End Sub

        ''' <summary>
        ''' DevicePermanentSetting_Filtering用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Filteringのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Filtering()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.Filtering用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Filtering.wsdl")
            ' This one load prepares the definition for both the filtering and address-range
            ' checks.
            mySchemas = objDescriptionInfo.SearchSehemas("Filtering")
            ' 定義クラスを定義
            myDefFiltering = New DeviceInfoDetail.CFiltering
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefFiltering)

            '定義値をファイルから取得
            setFileToObjects(myDefFiltering, "Filtering", "Filtering.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_FtpClient用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_FtpClientのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_FtpClient()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.FtpClient用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_FtpClient.wsdl")
            ' The schema key and the file prefix are both FtpClient.
            mySchemas = objDescriptionInfo.SearchSehemas("FtpClient")
            ' 定義クラスを定義
            myDefFtpClient = New DeviceInfoDetail.CFtpClient
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefFtpClient)

            '定義値をファイルから取得
            setFileToObjects(myDefFtpClient, "FtpClient", "FtpClient.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Ipp用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Ippのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Ipp()


            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.Ipp用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Ipp.wsdl")
            ' The schema key and the file prefix are both Ipp.
            mySchemas = objDescriptionInfo.SearchSehemas("Ipp")
            ' 定義クラスを定義
            myDefIpp = New DeviceInfoDetail.CIpp
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefIpp)

            '定義値をファイルから取得
            setFileToObjects(myDefIpp, "Ipp", "Ipp.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Ldap用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Ldapのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Ldap(ByVal objDevice As CDevice)

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.Ldap用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Ldap.wsdl")
            ' The schema key and the file prefix are both Ldap. The device-dependent override
            ' below runs after the file has been applied.
            mySchemas = objDescriptionInfo.SearchSehemas("Ldap")
            ' 定義クラスを定義
            myDefLdap = New DeviceInfoDetail.CLdap
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefLdap)

            '定義値をファイルから取得
            setFileToObjects(myDefLdap, "Ldap", "Ldap.txt")

            ' The whole chain from objDevice down to the support flag must be non-Nothing. No Try
            ' guards this Init, so a missing link raises an exception to the caller after the file
            ' has already been applied.
            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsSupportSearchLdap = False Then
                ' Only the upper bound is replaced, and it is stored as a string like every
                ' definition value. When the device supports LDAP search, the value from Ldap.txt
                ' stays.
                myDefLdap.ServerList.Server.MaxResult.Max = "30"
            End If
        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_MailReceive用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_MailReceiveのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_MailReceive()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.MailReceive用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_MailReceive.wsdl")
            ' The schema key and the file prefix are both MailReceive.
            mySchemas = objDescriptionInfo.SearchSehemas("MailReceive")
            ' 定義クラスを定義
            myDefMailReceive = New DeviceInfoDetail.CMailReceive
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefMailReceive)

            '定義値をファイルから取得
            setFileToObjects(myDefMailReceive, "MailReceive", "MailReceive.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_MailSend用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_MailSendのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_MailSend()


            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.MailSend用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_MailSend.wsdl")
            ' The schema key and the file prefix are both MailSend.
            mySchemas = objDescriptionInfo.SearchSehemas("MailSend")
            ' 定義クラスを定義
            myDefMailSend = New DeviceInfoDetail.CMailSend
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefMailSend)

            '定義値をファイルから取得
            setFileToObjects(myDefMailSend, "MailSend", "MailSend.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Ntp用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Ntpのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Ntp()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.Ntp用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Ntp.wsdl")
            ' The schema key and the file prefix are both Ntp.
            mySchemas = objDescriptionInfo.SearchSehemas("Ntp")
            ' 定義クラスを定義
            myDefNtp = New DeviceInfoDetail.CNtp
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefNtp)

            '定義値をファイルから取得
            setFileToObjects(myDefNtp, "Ntp", "Ntp.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_RawPort用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_RawPortのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_RawPort()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.RawPort用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_RawPort.wsdl")
            ' The schema key and the file prefix are both RawPort.
            mySchemas = objDescriptionInfo.SearchSehemas("RawPort")
            ' 定義クラスを定義
            myDefRawPort = New DeviceInfoDetail.CRawPort
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefRawPort)

            '定義値をファイルから取得
            setFileToObjects(myDefRawPort, "RawPort", "RawPort.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Snmp用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Snmpのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Snmp()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.Snmp用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Snmp.wsdl")
            ' The schema key and the file prefix are both Snmp.
            mySchemas = objDescriptionInfo.SearchSehemas("Snmp")
            ' 定義クラスを定義
            myDefSnmp = New DeviceInfoDetail.CSnmp
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefSnmp)

            '定義値をファイルから取得
            setFileToObjects(myDefSnmp, "Snmp", "Snmp.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_System用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Systemのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_System()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.System用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_System.wsdl")
            ' The schema key System is paired with the file System(Info).txt. The keys inside that
            ' file must still start with System and a dot.
            mySchemas = objDescriptionInfo.SearchSehemas("System")
            ' 定義クラスを定義
            myDefSystem = New DeviceInfoDetail.CSystem
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefSystem)

            '定義値をファイルから取得
            setFileToObjects(myDefSystem, "System", "System(Info).txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_TcpipGeneral用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_TcpipGeneralのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_TcpipGeneral()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.TcpipGeneral用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_TcpipGeneral.wsdl")
            ' The schema key and the file prefix are both TcpipGeneral.
            mySchemas = objDescriptionInfo.SearchSehemas("TcpipGeneral")
            ' 定義クラスを定義
            myDefTcpipGeneral = New DeviceInfoDetail.CTcpipGeneral
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefTcpipGeneral)

            '定義値をファイルから取得
            setFileToObjects(myDefTcpipGeneral, "TcpipGeneral", "TcpipGeneral.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_TcpSocket用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_TcpSocketのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_TcpSocket()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.TcpSocket用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_TcpSocket.wsdl")
            ' The schema key and the file prefix are both TcpSocket.
            mySchemas = objDescriptionInfo.SearchSehemas("TcpSocket")
            ' 定義クラスを定義
            myDefTcpSocket = New DeviceInfoDetail.CTcpSocket
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefTcpSocket)

            '定義値をファイルから取得
            setFileToObjects(myDefTcpSocket, "TcpSocket", "TcpSocket.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_WindowsNetwork用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_WindowsNetworkのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_WindowsNetwork()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.WindowsNetwork用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_WindowsNetwork.wsdl")
            ' The schema key and the file prefix are both WindowsNetwork.
            mySchemas = objDescriptionInfo.SearchSehemas("WindowsNetwork")
            ' 定義クラスを定義
            myDefWindowsNetwork = New DeviceInfoDetail.CWindowsNetwork
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefWindowsNetwork)

            '定義値をファイルから取得
            setFileToObjects(myDefWindowsNetwork, "WindowsNetwork", "WindowsNetwork.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Smime用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Smimeのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_SMime()

            '==================================================================
            ' Network用
            '==================================================================
            ' DeviceInfoDetail.SMime用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Smime.wsdl")
            ' The key is spelled Smime in both the schema search and the file prefix, while the
            ' class is CSMime.
            mySchemas = objDescriptionInfo.SearchSehemas("Smime")
            ' 定義クラスを定義
            myDefSMime = New DeviceInfoDetail.CSMime
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefSMime)

            '定義値をファイルから取得
            setFileToObjects(myDefSMime, "Smime", "Smime.txt")

        End Sub

        ''' <summary>
        ''' DevicePermanentSetting_MailReceiveSmtp用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_MailReceiveSmtpのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_MailReceiveSmtp()
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_MailReceiveSmtp.wsdl")
            ' The schema key and the file prefix are both MailReceiveSmtp.
            mySchemas = objDescriptionInfo.SearchSehemas("MailReceiveSmtp")
            ' 定義クラスを定義
            myDefMailReceiveSmtp = New DeviceInfoDetail.CMailReceiveSmtp
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefMailReceiveSmtp)

            '定義値をファイルから取得
            setFileToObjects(myDefMailReceiveSmtp, "MailReceiveSmtp", "MailReceiveSmtp.txt")

        End Sub
        '==================================================================
        ' Network用
        '==================================================================
        ''' <summary>
        ''' DevicePermanentSetting_WebDavServerSetting用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_WebDavServerSettingのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_WebDavServerSetting()
            ' Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_Http.wsdl")
            ' The WebDAV server definition is read from the Http description file, so its elements
            ' must sit under WebDavServerSetting there.
            mySchemas = objDescriptionInfo.SearchSehemas("WebDavServerSetting")
            ' 定義クラスを定義
            myDefWebDavServerSetting = New DeviceInfoDetail.CWebDavServerSetting
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefWebDavServerSetting)

            '定義値をファイルから取得
            setFileToObjects(myDefWebDavServerSetting, "WebDavServerSetting", "WebDavServerSetting.txt")
        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_WebDav用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_WebDavのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_WebDav()
            ' Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_WebDav.wsdl")
            ' The key WebDavSetting is used for both the schema search and the file prefix.
            mySchemas = objDescriptionInfo.SearchSehemas("WebDavSetting")
            ' 定義クラスを定義
            myDefWebDavSetting = New DeviceInfoDetail.CWebDavSetting
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefWebDavSetting)

            '定義値をファイルから取得
            setFileToObjects(myDefWebDavSetting, "WebDavSetting", "WebDavSetting.txt")
        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_WebService用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_WebServiceのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_WebService()

            '==================================================================
            ' WebService用
            '==================================================================
            ' Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDeviceInfoDetail_WebService.wsdl")
            ' The key WebServiceSetting is used for both the schema search and the file prefix.
            mySchemas = objDescriptionInfo.SearchSehemas("WebServiceSetting")
            ' 定義クラスを定義
            myDefWebServiceSetting = New DeviceInfoDetail.CWebServiceSetting
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefWebServiceSetting)

            '定義値をファイルから取得
            setFileToObjects(myDefWebServiceSetting, "WebServiceSetting", "WebServiceSetting.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Admin用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Adminのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Admin()

            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.Admin用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_Admin.wsdl")
            ' The schema key and the file prefix are both Admin.
            mySchemas = objDescriptionInfo.SearchSehemas("Admin")
            ' 定義クラスを定義
            myDefAdmin = New DevicePermanentSetting.CAdmin
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefAdmin)

            '定義値をファイルから取得
            setFileToObjects(myDefAdmin, "Admin", "Admin.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_DateTime用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' InitDevicePermanentSetting_DateTimeのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_DateTime()

            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.DateTime用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_DateTime.wsdl")
            ' The schema key and the file prefix are both DateTime.
            mySchemas = objDescriptionInfo.SearchSehemas("DateTime")
            ' 定義クラスを定義
            myDefDateTime = New DevicePermanentSetting.CDateTime
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefDateTime)

            '定義値をファイルから取得
            setFileToObjects(myDefDateTime, "DateTime", "DateTime.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Fax用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Device.AdminSetting.Permanentのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Fax(ByVal eMarketArea As Device.Common.CEnumDefine.FaxMarketAreaType)
            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.Fax用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_Fax.wsdl")
            ' The schema key and the file prefix are both Fax. The market-area adjustment below
            ' runs after Fax.txt has been applied.
            mySchemas = objDescriptionInfo.SearchSehemas("Fax")
            ' 定義クラスを定義
            myDefFax = New DevicePermanentSetting.CFax
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefFax)

            '定義値をファイルから取得
            setFileToObjects(myDefFax, "Fax", "Fax.txt")
            ' Binds the sender-info field to the node inside the freshly built myDefFax, without
            ' copying. This must follow setFileToObjects so the node already holds the file's
            ' values.
            myDefFaxSenderInfo = myDefFax.FaxSender.FaxSenderInfoList.FaxSenderInfo

            ' ここからMarketAreaタイプでmax値切りかえ
            Dim strCircuitMin As String = "0"
            ' "0" and "45" are the bounds kept for any market area not listed, through the empty
            ' Case Else. All bounds are strings because definition items store them as text.
            Dim strCircuitMax As String = "45"
            ' Example: for Japan the bounds become "4" and "29"; for Taiwan "0" and "9". Any other
            ' enum value keeps "0" and "45".
            Select Case eMarketArea
                Case Device.Common.CEnumDefine.FaxMarketAreaType.England
                    strCircuitMin = "3"
                    strCircuitMax = "14"
                Case Device.Common.CEnumDefine.FaxMarketAreaType.Japan
                    strCircuitMin = "4"
                    strCircuitMax = "29"
                Case Device.Common.CEnumDefine.FaxMarketAreaType.Australia
                    strCircuitMin = "0"
                    strCircuitMax = "8"
                Case Device.Common.CEnumDefine.FaxMarketAreaType.Taiwan
                    strCircuitMin = "0"
                    strCircuitMax = "9"
                Case Else
            End Select

            ' Whatever Fax.txt gave for TimeOfReceive is overwritten here, so the file's bounds
            ' for this item never take effect.
            myDefFax.CircuitParameter.TimeOfReceive.Min = strCircuitMin
            myDefFax.CircuitParameter.TimeOfReceive.Max = strCircuitMax

            ' The multi-line receive-time item gets exactly the same bounds as the single-line
            ' one.
            myDefFax.MultiLinesSetting.CircuitParameter.TimeOfReceive.Min = strCircuitMin
            myDefFax.MultiLinesSetting.CircuitParameter.TimeOfReceive.Max = strCircuitMax


        End Sub
        ''' <summary>
        ''' InitDevicePermanentSetting_Power用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSettingのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Power(ByVal IsMinerva As Boolean, ByVal objDevice As CDevice)

            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.Power用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_Power.wsdl")
            ' The schema key and the file prefix are both Power. The min/max corrections below
            ' override the file values.
            mySchemas = objDescriptionInfo.SearchSehemas("Power")
            ' 定義クラスを定義
            myDefPower = New DevicePermanentSetting.CPower
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefPower)

            '定義値をファイルより取得
            setFileToObjects(myDefPower, "Power", "Power.txt")
            'PowerExTime補正
            If objDevice.WhatIsMyMarketArea = Device.Common.CEnumDefine.MarketAreaType.International And objDevice.IsGeneric = False OrElse _
                objDevice.WhatIsMyMarketArea2 = Device.Common.CEnumDefine.MarketAreaType2.Uk Then
                ' VB gives And higher precedence than OrElse, so this branch runs when the device
                ' is International and not generic, or whenever MarketArea2 is Uk. And does not
                ' short-circuit, so IsGeneric is read even when the area is not International.
                myDefPower.SleepMode.Value.Min = "1"
                myDefPower.LowPower.Value.Min = "1"
            ElseIf IsMinerva Then
                ' Reached only when the first condition is false. IsMinerva then raises both
                ' minimums to "15" and "10".
                myDefPower.SleepMode.Value.Min = "15"
                myDefPower.LowPower.Value.Min = "10"
            Else
                ' Default minimum of "2" for both sleep and low-power modes when neither earlier
                ' condition holds.
                myDefPower.SleepMode.Value.Min = "2"
                myDefPower.LowPower.Value.Min = "2"
            End If
            'POWER_SAVE_TIME拡張対応
            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsPowerSaveTimeUpperLimitChange = True Then
                ' The maximum is chosen independently of the minimum branch. A Uk device without
                ' the extended flag ends with minimum "1" and maximum "60"; with the flag set, the
                ' maximum becomes "240".
                myDefPower.SleepMode.Value.Max = "240"
                myDefPower.LowPower.Value.Max = "240"
            Else
                ' This branch covers a flag value of False. The same nested device chain must be
                ' non-Nothing as in the market-area test above.
                myDefPower.SleepMode.Value.Max = "60"
                myDefPower.LowPower.Value.Max = "60"
            End If
        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_Scan用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_Scanのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_Scan()
            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.Scan用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_Scan.wsdl")
            ' The schema key and the file prefix are both Scan.
            ' InitDevicePermanentSetting_RegAppList loads the same pair into a different object.
            mySchemas = objDescriptionInfo.SearchSehemas("Scan")
            ' 定義クラスを定義
            myDefScan = New DevicePermanentSetting.CScan
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefScan)

            '定義値をファイルから取得
            setFileToObjects(myDefScan, "Scan", "Scan.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_WeeklyTimer用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_WeeklyTimerのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_WeeklyTimer()


            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.WeeklyTimer用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_WeeklyTimer.wsdl")
            ' The schema key and the file prefix are both WeeklyTimer.
            mySchemas = objDescriptionInfo.SearchSehemas("WeeklyTimer")
            ' 定義クラスを定義
            myDefWeeklyTimer = New DevicePermanentSetting.CWeeklyTimer
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefWeeklyTimer)

            '定義値をファイルから取得
            setFileToObjects(myDefWeeklyTimer, "WeeklyTimer", "WeeklyTimer.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_WorkingDig用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_WorkingDigのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_WorkingDayInf()


            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.WorkingDig用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetWorkingDaySetting.wsdl")
            ' The working-day definition uses the request-type key TypeAppReqSetWorkingDaySetting
            ' for both the schema search and the file prefix.
            mySchemas = objDescriptionInfo.SearchSehemas("TypeAppReqSetWorkingDaySetting")
            ' 定義クラスを定義
            myDefWorkingDayInf = New DevicePermanentSetting.CWorkingDayInf
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefWorkingDayInf)

            '定義値をファイルから取得
            setFileToObjects(myDefWorkingDayInf, "TypeAppReqSetWorkingDaySetting", "WorkingDaySetting.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_NetworkFax Network用 定義クラスを初期化し、値を取得します
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_NetworkFaxのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_NetworkFax()

            '==================================================================
            ' Network用
            '==================================================================
            ' DevicePermanentSetting.NetworkFax用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_NetworkFax.wsdl")
            ' The NetworkFax key reads NetworkFax(Info).txt, parallel to the System definition.
            mySchemas = objDescriptionInfo.SearchSehemas("NetworkFax")
            ' 定義クラスを定義
            myDefNetworkFax = New DevicePermanentSetting.CNetworkFax
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefNetworkFax)

            '定義値をファイルから取得
            setFileToObjects(myDefNetworkFax, "NetworkFax", "NetworkFax(Info).txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_ReferLicence用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_ReferLicenceのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_ReferLicence()


            '==================================================================
            ' ReferLicence用
            '==================================================================
            ' DevicePermanentSetting.ReferLicence用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_ReferLicence.wsdl")
            ' The schema key and the file prefix are both ReferLicence.
            mySchemas = objDescriptionInfo.SearchSehemas("ReferLicence")
            ' 定義クラスを定義
            myDefReferLicence = New DevicePermanentSetting.CReferLicence
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefReferLicence)

            '定義値をファイルから取得
            setFileToObjects(myDefReferLicence, "ReferLicence", "ReferLicence.txt")

        End Sub
        ''' <summary>
        ''' Address_PageName用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Address_PageNameのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAddress_PageNameList()

            '==================================================================
            ' Address.PageName用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetProgramPageName.wsdl")
            ' The page-name definition uses the request-type key TypeAppReqSetProgramPageName for
            ' both steps.
            mySchemas = objDescriptionInfo.SearchSehemas("TypeAppReqSetProgramPageName")
            ' 定義クラスを定義
            myDefPageName = New Address.CProgramPageName
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefPageName)

            '定義値をファイルから取得
            setFileToObjects(myDefPageName, "TypeAppReqSetProgramPageName", "ProgramPageNameSetting.txt")

        End Sub
        ''' <summary>
        ''' Auth_AuthDataSearch/UserAuth.AuthDataSearch用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_AuthDataSearch/UserAuth.AuthDataSearchのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_AuthDataSearch()
            ' Copy detaches the result from myDefAuthSetting. myDefAuthSetting must already hold
            ' loaded data, or the copy has only the initial empty values.
            myDefAuthDataSearch = myDefAuthSetting.AuthDataSearch.Copy
        End Sub
        ''' <summary>
        ''' Auth_PrintEasyAuthentication用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' Auth_PrintEasyAuthenticationのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitAuth_PrintEasyAuthentication()
            ' Same dependency as the copy above: InitAuth_AuthSetting must run first for this copy
            ' to carry file values.
            myDefPrintEasyAuthentication = myDefAuthSetting.PrintEasyAuthentication.Copy
        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_AndroidPanel用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_AndroidPanelのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_AndroidPanel()


            '==================================================================
            ' AndroidPanel用
            '==================================================================
            ' DevicePermanentSetting.AndroidPanel用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_Network.wsdl")
            ' The AndroidPanel elements come from the Network description file, so that file must
            ' define an AndroidPanel section.
            mySchemas = objDescriptionInfo.SearchSehemas("AndroidPanel")
            ' 定義クラスを定義
            myDefAndroidPanel = New DevicePermanentSetting.CAndroidPanel
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefAndroidPanel)

            '定義値をファイルから取得
            setFileToObjects(myDefAndroidPanel, "AndroidPanel", "AndroidPanel.txt")

        End Sub
        ''' <summary>
        ''' DevicePermanentSetting_RegAppList用 定義クラスを初期化し、値を取得します。
        ''' </summary>
        ''' <remarks>
        ''' DevicePermanentSetting_RegAppListのチェックを行う場合必ず最初に呼んでください。
        ''' </remarks>
        Public Shared Sub InitDevicePermanentSetting_RegAppList()

            '==================================================================
            ' RegAppList用
            '==================================================================
            ' DevicePermanentSetting.RegApp用。
            '==================================================================
            'Schemaファイル取得
            Dim objDescriptionInfo As New Schema.Info.CDescriptionDataInfo("SetDevicePermanentSetting_Scan.wsdl")
            ' The Scan schema and Scan.txt are loaded into a CRegAppListDefault. Its property
            ' paths must line up with the Scan keys for any items to be bound or filled.
            mySchemas = objDescriptionInfo.SearchSehemas("Scan")
            ' 定義クラスを定義
            myDefRegApp = New DevicePermanentSetting.CRegAppListDefault
            ' 定義クラスに定義値取得先を紐付け
            setSchemaToObjects(myDefRegApp)

            '定義値をファイルから取得
            setFileToObjects(myDefRegApp, "Scan", "Scan.txt")

        End Sub
        ''' <summary>
        ''' AuthSetting の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        ''' <remarks>
        ''' PassWordポリシーが使用できる場合は、利用者情報のパスワードチェックは行われません。<br/>
        ''' </remarks>
        Public Shared Function Execute(ByVal objCheckObject As Device.UserAuth.CAuthSetting, _
                                       ByVal CanUseFilter As Boolean) As Boolean
            ' Every check below has this shape: call one Valid routine inside Try, assign the
            ' result to the function name, and return it. Any exception sets ErrorStatus to System
            ' and yields False, so callers cannot tell a rule failure from an exception without
            ' reading ErrorStatus.
            Try
                ' Compares against myDefAuthSetting from InitAuth_AuthSetting. CanUseFilter is
                ' passed through unchanged.
                Execute = Valid.UserAuth.AuthSetting.Valid(objCheckObject, myDefAuthSetting, CanUseFilter)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                ' On success this wrapper leaves ErrorStatus as it was. Only the exception path
                ' writes it here.
                Execute = False
            End Try
            Return Execute
        End Function


        ''' <summary>
        ''' Auth_AuthSettingServerInfo(AuthenticationServerInfo)の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.UserAuth.Parameter.CAuthenticationServerInfo) As Boolean
            Try
                ' Reads the server-info node inside myDefAuthSetting, not the copy in
                ' myDefAuthSettingServerInfo, so only InitAuth_AuthSetting matters for this check.
                Execute = Valid.UserAuth.AuthenticationServerInfo.Valid(objCheckObject, _
                     myDefAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.AuthenticationServerInfo)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Auth_AuthSetting(ServerSetting)の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.UserAuth.Parameter.CServerSetting, _
                                       ByVal IsServerConnect As Boolean) As Boolean
            Try
                ' Passes the ServerSetting node of myDefAuthSetting plus the caller's connection
                ' flag. Valid here is an overload distinguished by argument types from the
                ' server-info call above.
                Execute = Valid.UserAuth.AuthenticationServerInfo.Valid(objCheckObject, _
                    myDefAuthSetting.AuthMode.ServerSetting, _
                    IsServerConnect)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' DomainName(DomainName)の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="strDomainName">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function ExecuteDomainName(ByVal strDomainName As String) As Boolean
            Try
                ' Checks a bare domain-name string against myDefAuthSetting. An empty or Nothing
                ' string goes to ValidDomainName as it is.
                ExecuteDomainName = Valid.UserAuth.AuthSetting.ValidDomainName(strDomainName, _
                    myDefAuthSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                ExecuteDomainName = False
            End Try
            Return ExecuteDomainName
        End Function

        ''' <summary>
        ''' Auth_TrackSetting の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, ByVal objCheckObject As Device.UserAuth.Parameter.CTrackSetting) As Boolean
            Try
                ' Passes both the caller's auth setting and the track setting, so the track rules
                ' can depend on the auth configuration.
                Execute = Valid.UserAuth.TrackSetting.Valid(objAuthSetting, objCheckObject, myDefTrackSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function
        ''' <summary>
        ''' Auth_TrackCounter の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.UserAuth.Parameter.CTrackCounter) As Boolean

            Try
                ' Compares with myDefTrackCounter, which InitAuth_TrackCounter fills.
                Execute = Valid.UserAuth.TrackCounter.Valid(objCheckObject, myDefTrackCounter)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function
        ''' <summary>
        ''' Auth_AuthUserSetting の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        ''' <remarks>
        ''' PassWordポリシーが使用できる場合は、利用者情報のパスワードチェックは行われません。<br/>
        ''' </remarks>
        Public Shared Function Execute(ByVal objCheckObject As Device.UserAuth.Parameter.CAuthUserSetting) As Boolean
            Try
                ' Compares with myDefAuthUserSetting, which InitAuth_AuthUserSetting fills.
                Execute = Valid.UserAuth.AuthUserSetting.Valid(objCheckObject, myDefAuthUserSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try

            Return Execute
        End Function
        ''' <summary>
        ''' Auth_AuthCounter の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.UserAuth.Parameter.CAuthCounter) As Boolean
            Try
                ' Compares with myDefAuthCounter, which InitAuth_AuthCounter fills.
                Execute = Valid.UserAuth.AuthCounter.Valid(objCheckObject, myDefAuthCounter)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Address_Abbr の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <param name="IsPrefixSuffix">プレフィックス、サフィックスの桁数を含めるか判断[True=含める(名前が全角)/False=含めない]</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.Address.CAbbr, ByVal IsPrefixSuffix As Boolean) As Boolean
            Try
                ' IsPrefixSuffix goes to the Valid routine here. The flag of the same name given
                ' to InitAddress_Abbr does not affect this result.
                Execute = Valid.Address.Abbr.Valid(objCheckObject, myDefAbbr, IsPrefixSuffix)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function
        ''' <summary>
        ''' Address_GroupAbbr の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.Address.CGroupAbbr) As Boolean
            Try
                ' Compares with myDefGroupAbbr from InitAddress_GroupAbbr.
                Execute = Valid.Address.GroupAbbr.Valid(objCheckObject, myDefGroupAbbr)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Address_ProgramKey の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.Address.CProgramKey, ByVal IsPrefixSuffix As Boolean) As Boolean
            Try
                ' Passes IsPrefixSuffix together with myDefProgramKey.
                Execute = Valid.Address.ProgramKey.Valid(objCheckObject, myDefProgramKey, IsPrefixSuffix)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Admin_Scan の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Permanent.CScan) As Boolean
            Try
                ' This Execute overload calls Scan.Valid, while the Executes overload for the same
                ' type calls Scan.Valids. The two are separate entry points.
                Execute = Valid.DevicePermanentSetting.Scan.Valid(objCheckObject, myDefScan)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Admin_Box の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Permanent.CBox) As Boolean
            Try
                ' Compares with myDefBox, the instance created when the type loads.
                Execute = Valid.DevicePermanentSetting.Box.Valid(objCheckObject, myDefBox)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Auth_AuthSetting(CardWriteSetting)の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <param name="objConditionCheck">チェック条件</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.UserAuth.Parameter.CCardInformationWriteSetting, _
                                       ByVal objConditionCheck As Device.UserAuth.Parameter.CAuthDataSearch) As Boolean
            Try
                ' The condition object comes from the caller and is checked together with the
                ' myDefAuthDataSearch copy. InitAuth_AuthDataSearch must have run for that copy to
                ' hold loaded values.
                Executes = Valid.UserAuth.CardInformationWriteSetting.Valid(objCheckObject, objConditionCheck, myDefAuthDataSearch)
            Catch ex As Exception
                '例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_Bonjour の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CBonjour) As Boolean
            Try
                ' Compares with myDefBonjour from InitDevicePermanentSetting_Bonjour.
                Executes = Valid.DeviceInfoDetail.Bonjour.Valids(objCheckObject, myDefBonjour)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_IPFiltering の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CIPFiltering) As Boolean
            Try
                ' Compares the whole IP filtering object with myDefFiltering.
                Executes = Valid.DeviceInfoDetail.Filtering.Valids(objCheckObject, myDefFiltering)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_IPFiltering(AddressRange) の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CAddressRange) As Boolean
            Try
                ' The address-range parameter is checked against the full filtering definition,
                ' not a sub-node.
                Execute = Valid.DeviceInfoDetail.AddressRange.Valids(objCheckObject, myDefFiltering)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Network_FtpClient の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CFtpClient) As Boolean
            Try
                ' Compares with myDefFtpClient.
                Executes = Valid.DeviceInfoDetail.FtpClient.Valids(objCheckObject, myDefFtpClient)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_Ipp の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CIpp) As Boolean
            Try
                ' Compares with myDefIpp.
                Executes = Valid.DeviceInfoDetail.Ipp.Valids(objCheckObject, myDefIpp)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_Ldap の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CLdap, ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Compares with myDefLdap, whose MaxResult upper bound may have been lowered by
                ' InitDevicePermanentSetting_Ldap.
                Executes = Valid.DeviceInfoDetail.Ldap.Valids(objCheckObject, myDefLdap)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_MailReceive の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CMailReceive) As Boolean
            Try
                ' Compares the whole mail-receive object with myDefMailReceive.
                Executes = Valid.DeviceInfoDetail.MailReceive.Valids(objCheckObject, myDefMailReceive)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_MailReceive(PrintLimit) の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CPrintLimit, ByRef ErrorMessage As String) As Boolean
            Try
                ' ErrorMessage is ByRef, so the caller sees whatever Valids writes there. If
                ' Valids throws, the string keeps the value it had at that point.
                Executes = Valid.DeviceInfoDetail.MailReceive.Valids(objCheckObject, myDefMailReceive, ErrorMessage)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_MailSend の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CMailSend) As Boolean
            Try
                ' Compares with myDefMailSend.
                Executes = Valid.DeviceInfoDetail.MailSend.Valids(objCheckObject, myDefMailSend)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_Ntp の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CNtp) As Boolean
            Try
                ' Compares with myDefNtp.
                Executes = Valid.DeviceInfoDetail.Ntp.Valids(objCheckObject, myDefNtp)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_RawPort の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CRawPort) As Boolean
            Try
                ' Compares with myDefRawPort.
                Executes = Valid.DeviceInfoDetail.RawPort.Valids(objCheckObject, myDefRawPort)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_Snmp の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CSnmp, ByVal IsSecurityLevelHigh As Boolean) As Boolean
            Try
                ' IsSecurityLevelHigh is forwarded, so the same object may pass or fail depending
                ' on that flag.
                Executes = Valid.DeviceInfoDetail.Snmp.Valids(objCheckObject, myDefSnmp, IsSecurityLevelHigh)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_System の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Try
                ' Compares the device general-info object with myDefSystem, loaded from
                ' System(Info).txt.
                Executes = Valid.DeviceInfoDetail.SystemInfo.Valids(objCheckObject, myDefSystem)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_TcpipGeneral の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CTcpipGeneral) As Boolean
            Try
                ' Compares the whole TCP/IP object with myDefTcpipGeneral.
                Executes = Valid.DeviceInfoDetail.TcpipGeneral.Valids(objCheckObject, myDefTcpipGeneral)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_TcpipGeneral(Ipv6Address) の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CIpv6Address) As Boolean
            Try
                ' The IPv6 address parameter is checked against the full TCP/IP definition through
                ' another Valids overload.
                Executes = Valid.DeviceInfoDetail.TcpipGeneral.Valids(objCheckObject, myDefTcpipGeneral)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_Ipsec の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CIpsec) As Boolean
            Try
                ' The IPsec parameter is checked against the TCP/IP definition, since IPsec is
                ' loaded as part of it.
                Executes = Valid.DeviceInfoDetail.TcpipGeneral.Valids(objCheckObject, myDefTcpipGeneral)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_TcpipGeneral(_Ipsec)の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function ExecutesIpSecEnable(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CIpsec) As Boolean
            Try
                ' Only the IPsec object is passed, with no definition, so this check does not
                ' depend on any InitXxx.
                ExecutesIpSecEnable = Valid.DeviceInfoDetail.TcpipGeneral.IPSeceEnableValids(objCheckObject)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                ExecutesIpSecEnable = False
            End Try
            Return ExecutesIpSecEnable
        End Function

        ''' <summary>
        ''' Network_Ipsec(IkeInfo) の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CIkeInfo) As Boolean
            Try
                ' The IKE info check calls Valid (singular); the IPsec SA check below calls
                ' Valids. Both use myDefTcpipGeneral.
                Execute = Valid.DeviceInfoDetail.TcpipGeneral.Valid(objCheckObject, myDefTcpipGeneral)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function
        ''' <summary>
        ''' Network_Ipsec(Ipsec) の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CIpsecSaInfo) As Boolean
            Try
                ' Compares the SA info parameter with myDefTcpipGeneral.
                Execute = Valid.DeviceInfoDetail.TcpipGeneral.Valids(objCheckObject, myDefTcpipGeneral)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function
        ''' <summary>
        ''' Network_TcpipGeneral(_PfsInfo)の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CPfsInfo) As Boolean
            Try
                ' Compares the PFS info parameter with myDefTcpipGeneral through the singular
                ' Valid overload.
                Execute = Valid.DeviceInfoDetail.TcpipGeneral.Valid(objCheckObject, myDefTcpipGeneral)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute

        End Function
        ''' <summary>
        ''' Network_TcpSocket の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CTcpSocket, ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' The caller's device object goes to Valids alongside the definition, so the
                ' socket rules can vary by device.
                Executes = Valid.DeviceInfoDetail.TcpSocket.Valids(objCheckObject, myDefTcpSocket, objDeviceInfo)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_WindowsNetwork の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CWindowsNetwork) As Boolean
            Try
                ' Compares with myDefWindowsNetwork.
                Executes = Valid.DeviceInfoDetail.WindowsNetwork.Valids(objCheckObject, myDefWindowsNetwork)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_SMime の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CSmimeSetting) As Boolean
            Try
                ' Compares CSmimeSetting with myDefSMime.
                Executes = Valid.DeviceInfoDetail.SMime.Valids(objCheckObject, myDefSMime)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_MailReceiveSmtp の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CMailReceiveSmtp) As Boolean
            Try
                ' Compares the whole SMTP receive object with myDefMailReceiveSmtp.
                Executes = Valid.DeviceInfoDetail.MailReceiveSmtp.Valids(objCheckObject, myDefMailReceiveSmtp)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Checks the SMTP receive auth-setting parameter against myDefMailReceiveSmtp, with the
        ''' same exception-to-System handling as the other checks.
        ''' </summary>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting) As Boolean
            Try
                Execute = Valid.DeviceInfoDetail.MailReceiveSmtp.Valid(objCheckObject, myDefMailReceiveSmtp)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function

        ''' <summary>
        ''' Network_MailReceiveSmtp(DomainInfo) の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo) As Boolean
            Try
                ' The domain-info parameter uses another Valid overload against the same
                ' myDefMailReceiveSmtp.
                Execute = Valid.DeviceInfoDetail.MailReceiveSmtp.Valid(objCheckObject, myDefMailReceiveSmtp)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function


        ''' <summary>
        ''' Network_WebDavServer の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CWebDavServerSetting) As Boolean
            Try
                ' Compares the WebDAV server parameter with the definition loaded from the Http
                ' description file.
                Executes = Valid.DeviceInfoDetail.WebDavServer.Valids(objCheckObject, myDefWebDavServerSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_WebDav の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CWebDavSetting) As Boolean
            Try
                ' Compares with myDefWebDavSetting.
                Executes = Valid.DeviceInfoDetail.WebDav.Valids(objCheckObject, myDefWebDavSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_WebService の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CWebService) As Boolean
            Try
                ' Compares the web service parameter with myDefWebServiceSetting.
                Executes = Valid.DeviceInfoDetail.WebService.Valids(objCheckObject, myDefWebServiceSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_PrintService の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CPrintService) As Boolean
            Try
                ' The print service parameter uses a WebService.Valids overload with the same web
                ' service definition.
                Executes = Valid.DeviceInfoDetail.WebService.Valids(objCheckObject, myDefWebServiceSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_ScanService の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CScanService) As Boolean
            Try
                ' The scan service parameter is also checked against myDefWebServiceSetting.
                Executes = Valid.DeviceInfoDetail.WebService.Valids(objCheckObject, myDefWebServiceSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Network_DistributedScanSetting の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CDistributedScanSetting) As Boolean
            Try
                ' The distributed scan parameter is also checked against myDefWebServiceSetting.
                Executes = Valid.DeviceInfoDetail.WebService.Valids(objCheckObject, myDefWebServiceSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Network_DpwsExtensionSetting の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting) As Boolean
            Try
                ' Uses a separate DpwsExtensionSetting validator but still compares with the web
                ' service definition.
                Executes = Valid.DeviceInfoDetail.DpwsExtensionSetting.Valids(objCheckObject, myDefWebServiceSetting)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' DevicePermanentSetting_Admin の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CAdmin) As Boolean
            Try
                ' Compares with myDefAdmin from InitDevicePermanentSetting_Admin.
                Executes = Valid.DevicePermanentSetting.Admin.Valids(objCheckObject, myDefAdmin)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_DateTime の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Try
                ' Compares CDateTimeSetting with myDefDateTime.
                Executes = Valid.DevicePermanentSetting.DateTime.Valids(objCheckObject, myDefDateTime)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_Fax の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <param name="eMarketArea">MarketAreaによるmax切り替え用</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CPermanentFax, ByVal eMarketArea As Device.Common.CEnumDefine.FaxMarketAreaType) As Boolean
            ' Unlike the other checks, this one writes to shared state before validating. The
            ' receive-time bounds in myDefFax change on every call and stay changed afterwards.
            Try
                ' ここからMarketAreaタイプでmax値切りかえ
                Dim strCircuitMin As String = "0"
                Dim strCircuitMax As String = "45"
                ' Same mapping as in InitDevicePermanentSetting_Fax. For example, England gives
                ' "3" to "14", and an unlisted area gives "0" to "45".
                Select Case eMarketArea
                    Case Device.Common.CEnumDefine.FaxMarketAreaType.England
                        strCircuitMin = "3"
                        strCircuitMax = "14"
                    Case Device.Common.CEnumDefine.FaxMarketAreaType.Japan
                        strCircuitMin = "4"
                        strCircuitMax = "29"
                    Case Device.Common.CEnumDefine.FaxMarketAreaType.Australia
                        strCircuitMin = "0"
                        strCircuitMax = "8"
                    Case Device.Common.CEnumDefine.FaxMarketAreaType.Taiwan
                        strCircuitMin = "0"
                        strCircuitMax = "9"
                    Case Else
                End Select

                ' This overwrites the definition shared with DefDevicePermanentSetting_Fax and
                ' myDefFaxSenderInfo's parent. Later readers see the bounds of the last checked
                ' market area.
                myDefFax.CircuitParameter.TimeOfReceive.Min = strCircuitMin
                myDefFax.CircuitParameter.TimeOfReceive.Max = strCircuitMax

                ' The multi-line copy of the receive-time item is kept equal to the single-line
                ' one, as in the Init.
                myDefFax.MultiLinesSetting.CircuitParameter.TimeOfReceive.Min = strCircuitMin
                myDefFax.MultiLinesSetting.CircuitParameter.TimeOfReceive.Max = strCircuitMax

                'check
                Executes = Valid.DevicePermanentSetting.Fax.Valids(objCheckObject, myDefFax)

            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_FaxSendInfo の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo) As Boolean
            Try
                ' Uses the node referenced inside myDefFax, so it reflects the last
                ' InitDevicePermanentSetting_Fax.
                Execute = Valid.DevicePermanentSetting.Fax.Valids(objCheckObject, myDefFaxSenderInfo)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_Power の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CPower, Optional ByVal IsDonau As Boolean = False) As Boolean
            Try
                ' Compares with myDefPower, whose sleep and low-power bounds were set by
                ' InitDevicePermanentSetting_Power.
                Executes = Valid.DevicePermanentSetting.Power.Valids(objCheckObject, myDefPower)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_Scan の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CScan) As Boolean
            Try
                ' The Valids entry point for CScan, separate from the Execute overload that calls
                ' Scan.Valid.
                Executes = Valid.DevicePermanentSetting.Scan.Valids(objCheckObject, myDefScan)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_WeeklyTimer の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean
            Try
                ' Compares with myDefWeeklyTimer.
                Executes = Valid.DevicePermanentSetting.WeeklyTimer.Valids(objCheckObject, myDefWeeklyTimer)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_WorkingDayInf の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
            Try
                ' Compares CWorkingDaySetting with myDefWorkingDayInf.
                Executes = Valid.DevicePermanentSetting.WorkingDayInf.Valids(objCheckObject, myDefWorkingDayInf)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' DevicePermanentSetting_NetworkFax の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
            Try
                ' Compares with the permanent-setting myDefNetworkFax, not myDefNetworkFaxDetail.
                Executes = Valid.DevicePermanentSetting.NetworkFax.Valids(objCheckObject, myDefNetworkFax)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_ReferLicence の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CReferLicenceSetting) As Boolean
            Try
                ' Compares CReferLicenceSetting with myDefReferLicence.
                Executes = Valid.DevicePermanentSetting.ReferLicence.Valids(objCheckObject, myDefReferLicence)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_AppKey の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.Parameter.CApplicationKey, ByVal IsVoiceGuidance As Boolean, ByVal IsOpenApiAppli As Boolean) As Boolean

            Try
                ' No definition object is passed. The result depends only on the key object and
                ' the two caller flags, so no InitXxx is needed.
                Executes = Valid.DevicePermanentSetting.AppKey.Valids(objCheckObject, IsVoiceGuidance, IsOpenApiAppli)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_SoftKey の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.Parameter.CSoftKeySetting, ByVal IsVoiceGuidance As Boolean, ByVal IsOpenApiAppli As Boolean, ByVal PanelSize As Double) As Boolean

            Try
                ' Like the application-key check, no definition is passed. PanelSize is forwarded
                ' as a Double together with the two flags.
                Executes = Valid.DevicePermanentSetting.SoftKey.Valids(objCheckObject, IsVoiceGuidance, IsOpenApiAppli, PanelSize)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try

            Return Executes
        End Function

        ''' <summary>
        ''' Address_PageName の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.Address.Parameter.CProgramPageName) As Boolean
            Try
                ' Compares the page-name parameter with myDefPageName via the singular Valid.
                Executes = Valid.Address.ProgramPageName.Valid(objCheckObject, myDefPageName)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' Auth_AuthDataSearch/UserAuth.AuthDataSearch の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.UserAuth.Parameter.CAuthDataSearch) As Boolean
            Try
                Dim objCopy As Device.UserAuth.Parameter.CAuthDataSearch = objCheckObject
                ' Compares with the myDefAuthDataSearch copy, so InitAuth_AuthSetting and then
                ' InitAuth_AuthDataSearch must have run.
                Executes = Valid.UserAuth.AuthDataSearch.Valid(objCheckObject, myDefAuthDataSearch)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try

            Return Executes
        End Function

        ''' <summary>
        ''' Auth_PrintEasyAuthentication の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.UserAuth.Parameter.CPrintEasyAuthentication) As Boolean
            Try
                ' Compares with the myDefPrintEasyAuthentication copy taken from myDefAuthSetting.
                Executes = Valid.UserAuth.PrintEasyAuthentication.Valid(objCheckObject, myDefPrintEasyAuthentication)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try

            Return Executes
        End Function

        ''' <summary>
        ''' DevicePermanentSetting_AndroidPanel の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Network.CAndroidPanel) As Boolean
            Try
                ' Compares the network AndroidPanel object with myDefAndroidPanel, which comes
                ' from the Network description.
                Executes = Valid.DevicePermanentSetting.AndroidPanel.Valids(objCheckObject, myDefAndroidPanel)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_AppGroup の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup, ByVal IsVoiceGuidance As Boolean, ByVal IsOpenApiAppli As Boolean) As Boolean
            Try
                ' No definition is passed; only the app group and the two flags reach
                ' AppGroup.Valids.
                Executes = Valid.DevicePermanentSetting.AppGroup.Valids(objCheckObject, IsVoiceGuidance, IsOpenApiAppli)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        ''' <summary>
        ''' DevicePermanentSetting_RegAppList の値がルールを逸脱していないかチェックを行います。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.AdminSetting.Permanent.CPanel) As Boolean
            Try
                ' Only the panel object is passed, so this check does not depend on
                ' InitDevicePermanentSetting_RegAppList.
                Executes = Valid.DevicePermanentSetting.RegAppList.Valids(objCheckObject)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function

        ''' <summary>
        ''' Auth_ServerDownLimitSetting の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Execute(ByVal objCheckObject As Device.UserAuth.Parameter.CServerDownLimitSettingInfo, ByVal IsServerDownLimitSettingInfo As Boolean) As Boolean
            Try
                ' No definition is passed. The caller's flag goes to Valid along with the
                ' server-down-limit info.
                Execute = Valid.UserAuth.ServerDownLimitSettingInfo.Valid(objCheckObject, IsServerDownLimitSettingInfo)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Execute = False
            End Try
            Return Execute
        End Function
        ''' <summary>
        ''' Auth_CashExpirationDate の値がルールを逸脱していないかチェックする
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <returns>ルールを逸脱していないか[True=逸脱していない/False=逸脱している]</returns>
        Public Shared Function Executes(ByVal objCheckObject As Device.UserAuth.Parameter.CAuthMode) As Boolean
            Try
                ' Compares the caller's CAuthMode with myDefCashData, the instance created when
                ' the type loads.
                Executes = Valid.DevicePermanentSetting.AuthCashExpirationDateSetting.Valids(objCheckObject, myDefCashData)
            Catch ex As Exception
                ' 例外発生時;System
                myErrorStatus = Constant.Fixed.ERR_STATUS.System
                Executes = False
            End Try
            Return Executes
        End Function
        '==================================================================
        '           チェック機能用のプライベートサブルーチン
        '==================================================================
        ''' <summary>
        ''' ファイルから読み込んだ情報をオブジェクトに設定する
        ''' </summary>
        ''' <param name="objClass">オブジェクトクラス</param>
        ''' <param name="strSimpleClass">簡易クラス名(最上位は「""」)</param>
        ''' <param name="strFileName">ファイル名</param>
        Private Shared Sub setFileToObjects(ByVal objClass As Object, ByVal strSimpleClass As String, ByVal strFileName As String)
            ' Receives one list entry per line of the definition file; each entry is converted
            ' with CStr before splitting.
            Dim listString As ArrayList

            ' The path is the market-area folder, a backslash and the file name, for example the
            ' folder followed by \Abbr.txt. The folder comes from DefineFileController, which Init
            ' must have prepared.
            listString = Utilitys.FileReader.getLine(Utilitys.DefineFileController.DefineMarketAreaFolderPath & "\" & strFileName)

            ' 定義値を定義クラスに設定
            '   既にスキーマー有の定義は全て設定済。
            '   定義ファイルにあって、スキーマー無も可能性がある。
            ' ここは基本的に定義ファイル有を主として実装してみる。
            Dim strArrayString() As String
            ' Each line is split on tabs. A line with no tab gives a one-element array holding the
            ' whole line as the key. An empty line gives one empty field, which cannot match
            ' because every prefix passed here is non-empty.
            For i As Integer = 0 To listString.Count - 1
                ' The first field is the lookup key; every field, key included, is later handed to
                ' SetItems unchanged.
                strArrayString = CStr(listString(i)).Split(CChar(vbTab))
                ' String.Split never returns Nothing, so this test always passes for a split line.
                If Not (strArrayString Is Nothing) Then

                    ' The key must equal the prefix, a dot and the converted property path. For
                    ' example, with prefix Abbr, a line starting with Abbr followed by a dot and a
                    ' path finds the item at that path. Unknown keys return Nothing and the line
                    ' is skipped.
                    Dim objDefineItem As Objects.Defines.Parameter.CDefineItem = searchDefineItem(objClass, strSimpleClass, strArrayString(0))
                    ' strを代入するプロパティが無い場合プロパティ検索をCDefineItem型で行っているため
                    ' エラー原因にはならないが多少、時間が掛かりますので無駄な処理を含みます。
                    If Not (objDefineItem Is Nothing) Then
                        ' If two lines share a key, SetItems runs for each in file order, so the
                        ' later line is applied last.
                        objDefineItem.SetItems(strArrayString)
                    End If

                End If
            Next
        End Sub
        ''' <summary>
        ''' 定義クラスを検索し、戻す
        ''' </summary>
        ''' <param name="objClass">オブジェクトクラス</param>
        ''' <param name="strSimpleClass">簡易クラス名(最上位は「""」)</param>
        ''' <param name="strSearchSimpleName">探す簡易クラス名</param>
        ''' <returns>定義クラス</returns>
        Private Shared Function searchDefineItem(ByVal objClass As Object, ByVal strSimpleClass As String, ByVal strSearchSimpleName As String) As Objects.Defines.Parameter.CDefineItem
            ' Walks the public properties of objClass by reflection and descends into every
            ' property that is not a CDefineItem.
            Dim _Type As Type = objClass.GetType

            '前段でPropertyとFieldを取得する
            Dim objPropertyArray() As System.Reflection.PropertyInfo = _Type.GetProperties()
            ' Fields are collected alongside the properties but only the properties are searched.
            Dim objFieldArray() As System.Reflection.FieldInfo = _Type.GetFields()

            ' Propertyから情報を取得する
            Dim strConvertProbertyName As String

            ' Appends the dot once per level, so a nested path such as Abbr, then a child, then a
            ' leaf becomes the text Abbr.child.leaf, with each name taken after
            ' NamingConverter.openAPIToPSDA.
            If strSimpleClass <> "" Then
                strSimpleClass = String.Concat(strSimpleClass, ".")
            End If
            '２．２．Propertyの分だけループする
            For i As Integer = 0 To objPropertyArray.Length - 1
                '２．２．１．propertyName(ワークに格納する
                strConvertProbertyName = Utilitys.NamingConverter.openAPIToPSDA(objPropertyArray(i).Name)

                ' Matching is by the type's simple name, so any type named CDefineItem counts as a
                ' leaf and every other property type is searched recursively.
                If objPropertyArray(i).PropertyType.Name = "CDefineItem" Then
                    If String.Concat(strSimpleClass, strConvertProbertyName) = strSearchSimpleName Then
                        ' Returns the first matching property found in the order GetProperties
                        ' lists them. A duplicate path deeper or later is never reached.
                        Return DirectCast(objPropertyArray(i).GetValue(objClass, Nothing), Objects.Defines.Parameter.CDefineItem)
                    End If
                Else
                    ' Holds the result of searching one child subtree; Nothing means keep scanning
                    ' sibling properties.
                    Dim result As Objects.Defines.Parameter.CDefineItem
                    ' The child value is passed as the new root and its path becomes the new
                    ' prefix. This method has no Try, so if a child value is Nothing, the GetType
                    ' call on it raises an exception that reaches setFileToObjects and the calling
                    ' InitXxx.
                    result = searchDefineItem(objPropertyArray(i).GetValue(objClass, Nothing), String.Concat(strSimpleClass, strConvertProbertyName), strSearchSimpleName)
                    ' A hit in a subtree ends the whole search at once.
                    If Not (result Is Nothing) Then
                        ' Passes the found item up through every recursion level unchanged.
                        Return result
                    End If
                End If
            Next
            ' Nothing tells setFileToObjects to ignore the current file line.
            Return Nothing
        End Function
        ''' <summary>
        ''' スキーマーの情報に各定義型クラスを関連付ける
        ''' </summary>
        ''' <param name="objClass">オブジェクトクラス</param>
        ''' <param name="strSimpleClass">簡易クラス名(最上位は「""」)</param>
        Private Shared Sub setSchemaToObjects(ByVal objClass As Object, Optional ByVal strSimpleClass As String = "")
            'Define用オブジェクトクラスの取り方
            Dim _Type As Type = objClass.GetType()

            ' 前段でプロパティとフィールドを取得する
            Dim objPropertyArray() As System.Reflection.PropertyInfo = _Type.GetProperties()
            ' Collected alongside the properties; only properties take part in the binding below.
            Dim objFieldArray() As System.Reflection.FieldInfo = _Type.GetFields()

            ' Holds the property name after openAPIToPSDA conversion, which is the form used in
            ' both schema paths and file keys.
            Dim strConvertProbertyName As String

            ' Same dotted-path rule as searchDefineItem. The top call passes an empty prefix, so
            ' top-level names get no leading dot.
            If strSimpleClass <> "" Then
                strSimpleClass = String.Concat(strSimpleClass, ".")
            End If
            '２．２．プロパティの分だけループする
            For i As Integer = 0 To objPropertyArray.Length - 1
                ' ２．２．１．propertyName(ワークに格納する
                strConvertProbertyName = Utilitys.NamingConverter.openAPIToPSDA(objPropertyArray(i).Name)

                ' Leaves are recognised by the simple type name CDefineItem; everything else is
                ' treated as a container and walked.
                If objPropertyArray(i).PropertyType.Name = "CDefineItem" Then
                    ' Every lookup starts from the whole mySchemas list with an empty prefix and
                    ' the full dotted path. The object's property nesting must therefore mirror
                    ' the element nesting in the schema. If nothing matches, Nothing is passed to
                    ' SetElement.
                    Dim objElement As Schema.Info.Parameter.CElement = searchElement(mySchemas, "", String.Concat(strSimpleClass, strConvertProbertyName))
                    ' The leaf property must hold a CDefineItem instance. At the top level there
                    ' is no Try around this, so a Nothing leaf raises an exception out of the
                    ' InitXxx.
                    DirectCast(objPropertyArray(i).GetValue(objClass, Nothing), Objects.Defines.Parameter.CDefineItem).SetElement(objElement)
                Else
                    ' Wraps only the recursive call. An exception inside a nested object stops
                    ' binding that object's remaining properties, while this loop continues with
                    ' the next sibling.
                    Try
                        ' Recurses into the child value with the path extended by the converted
                        ' property name.
                        setSchemaToObjects(objPropertyArray(i).GetValue(objClass, Nothing), String.Concat(strSimpleClass, strConvertProbertyName))
                    Catch ex As Exception
                    End Try
                End If
            Next
        End Sub
        ''' <summary>
        ''' 検索したClassをオブジェクト内から捜し出す
        ''' </summary>
        ''' <param name="objSchemas">スキーマーオブジェクト</param>
        ''' <param name="strSimpleClass">簡易クラス名(最上位は「""」)</param>
        ''' <param name="strSearchClass">検索したClass</param>
        ''' <returns>発見したクラス</returns>
        Private Shared Function searchElement(ByVal objSchemas As ArrayList, ByVal strSimpleClass As String, ByVal strSearchClass As String) As Schema.Info.Parameter.CElement
            ' An empty or Nothing list ends the search at once. Leaf elements with no children
            ' rely on this to stop the recursion.
            If (objSchemas Is Nothing OrElse objSchemas.Count < 1) Then Return Nothing
            ' Only a non-empty prefix is given a trailing dot, so top-level names are compared
            ' without one.
            If strSimpleClass <> "" Then
                ' Adds a dot only if the prefix does not already end with one. For Auth the last
                ' dot index is -1, so -1 + 1 = 0 differs from length 4 and a dot is added. For
                ' Auth. the index is 4, so 4 + 1 = 5 equals the length and nothing is added.
                If strSimpleClass.LastIndexOf("."c) + 1 <> strSimpleClass.Length Then
                    strSimpleClass = String.Concat(strSimpleClass, ".")
                End If
            End If
            ' Holds either the current CElement or a result coming back from a nested search.
            Dim objResult As Schema.Info.Parameter.CElement
            ' Holds a complex type whose children are searched without adding a name to the path.
            Dim objComplexType As Schema.Info.Parameter.CComplexType
            ' Scans in list order, depth first, so the first matching element wins if names
            ' repeat.
            For i As Integer = 0 To objSchemas.Count - 1
                ' Dispatches on the runtime type's simple name; only CElement and CComplexType
                ' entries are considered.
                Select Case objSchemas(i).GetType.Name
                    Case "CElement"
                        objResult = DirectCast(objSchemas(i), Schema.Info.Parameter.CElement)
                        ' Only elements without children can match. A parent element whose own
                        ' path equals the target is passed over and its children are searched
                        ' instead.
                        If objResult.Schemas.Count < 1 Then
                            ' Example: with prefix Foo. and element name Bar, the path Foo.Bar is
                            ' compared with the target text.
                            If String.Concat(strSimpleClass, objResult.SchemaElement.Name) = strSearchClass Then
                                Return objResult
                            End If
                        End If
                        ' Descends into the element's children with its name added to the prefix.
                        ' For a childless element this returns Nothing immediately through the
                        ' empty-list check.
                        objResult = searchElement(objResult.Schemas, String.Concat(strSimpleClass, objResult.SchemaElement.Name), strSearchClass)
                        If Not (objResult Is Nothing) Then
                            Return objResult
                        End If
                    ' Complex types are transparent: their children are searched with the same
                    ' prefix, so they add no level to the dotted path.
                    Case "CComplexType"
                        objComplexType = DirectCast(objSchemas(i), Schema.Info.Parameter.CComplexType)
                        ' Searches the complex type's child list with the unchanged prefix.
                        objResult = searchElement(objComplexType.Schemas, strSimpleClass, strSearchClass)
                        If Not (objResult Is Nothing) Then
                            Return objResult
                        End If
                    ' Any other schema entry type is skipped without affecting the path.
                    Case Else
                End Select
            Next
            ' Nothing means no leaf element matched the path anywhere in the list or its
            ' descendants.
            Return Nothing
        End Function
    End Class
End Namespace
