
' Assigns fixed numbers to the plug-in's setting items, grouped by configuration category, and
' also numbers the categories themselves and the kinds of check error. Each nested enum starts at
' 0 and counts up by one in declaration order, so a member's number is its position. The exception
' is FAX, which writes most of its numbers out. CATEGORY numbers the categories, and many of its
' member names match the item enums declared below it. ERR_STATUS lists error kinds whose names a
' check such as CValidateError.ToResource turns into resource keys. Two enums and one member exist
' only when IT5PH42PLUGIN is defined.
Namespace Define.Constant

    ''' <summary>
    ''' Holds no fields or methods, only nested enums, so callers always reach a number through two
    ''' qualifiers, as Fixed.ERR_STATUS.Necessary does in CValidateError. Because every number comes
    ''' from its position, inserting a member in the middle of an enum shifts every later member.
    ''' Appending a member at the end leaves the existing numbers unchanged.
    ''' </summary>
    Public Class Fixed

#Region "各番号定義(０ベース)"
        ''' <summary>
        ''' The region title reads "each number definition (zero-based)", and the enums in it follow
        ''' that rule: the first member is 0 and each later one adds 1. Here PrinterName is 1 and
        ''' Zone_Desired is 2.
        ''' </summary>
        Public Enum APPLE_TALK
            Enable = 0
            PrinterName
            Zone_Desired
        End Enum
        ''' <summary>
        ''' The enum has two port members at different positions: Proxy_PortNo is 2 and PortNo is 4.
        ''' Code that swaps them would read the proxy's port as the server's port, and the reverse.
        ''' </summary>
        Public Enum FTP_CLIENT
            Enable = 0
            Proxy_ServerAddress
            Proxy_PortNo
            TimeOut
            PortNo
        End Enum
        ''' <summary>
        ''' Admission and rejection use the same five-member layout, admission at 0 to 4 and
        ''' rejection at 5 to 9. A rejection member is therefore its admission twin plus 5. For
        ''' example, Admission_AddressRangeList_AddressRange_StartAddress is 3 and
        ''' Rejection_AddressRangeList_AddressRange_StartAddress is 8.
        ''' </summary>
        Public Enum FILTERING
            Admission_Enable = 0
            ''' <summary>
            ''' A list is laid out flat: first its ArraySize member, then one member for each field
            ''' of an element (here Index, StartAddress and EndAddress at 2 to 4). The per-element
            ''' members have one number each, no matter how many elements the list holds.
            ''' </summary>
            Admission_AddressRangeList_ArraySize
            Admission_AddressRangeList_AddressRange_Index
            Admission_AddressRangeList_AddressRange_StartAddress
            Admission_AddressRangeList_AddressRange_EndAddress
            Rejection_Enable
            Rejection_AddressRangeList_ArraySize
            Rejection_AddressRangeList_AddressRange_Index
            Rejection_AddressRangeList_AddressRange_StartAddress
            Rejection_AddressRangeList_AddressRange_EndAddress
        End Enum

        ''' <summary>
        ''' The enum has 22 members, numbered 0 to 21. The plain port PortNo is 3 and the encrypted
        ''' one, SslTslPortNo, is 18. The certificate members CheckCertificate to LapseConfirmation
        ''' run from 12 to 17. UserSslTsl is spelled as it stands here.
        ''' </summary>
        Public Enum MAIL_RECEIVE
            Enable = 0
            ServerType
            ServerAddress
            PortNo
            User
            Password
            AutoReceive
            PollingInterval
            ReplayMdn
            TimeOut
            Apop
            UserSslTsl
            CheckCertificate
            ExpirationDate
            CN
            KeyDirections
            Chain
            LapseConfirmation
            SslTslPortNo
            MdnResult
            ''' <summary>
            ''' The two AutoReceiveCheck members come after MdnResult, at 20 and 21. They sit apart
            ''' from AutoReceive (6) and PollingInterval (7), which they resemble in name but not in
            ''' number.
            ''' </summary>
            AutoReceiveCheck_Enable
            AutoReceiveCheck_PollingInterval
        End Enum

#End Region

#Region "ConfigurationNo定義"

        ''' <summary>
        ''' Only each member's name leaves this enum: CValidateError.ToResource joins
        ''' "ValidateError_" with enmErrorStatus.ToString(). So MinValue gives
        ''' "ValidateError_MinValue". Renaming a member changes the key it produces, while
        ''' reordering changes only the numbers 0 to 13.
        ''' </summary>
        Public Enum ERR_STATUS
            ''' <summary>
            ''' Necessary is 0, which is also the value of any ERR_STATUS variable that was never
            ''' assigned. An unset status therefore reads as Necessary, the kind
            ''' CValidateError.CheckNeccesaryBox reports when a box number is missing.
            ''' </summary>
            Necessary = 0
            MinLength
            MaxLength
            ''' <summary>
            ''' MinValue (3) and MaxValue (4) are the kinds CValidateError.CheckPortNumberFtp
            ''' reports when a numeric port falls outside the definition's Min or Max. MinLength (1)
            ''' and MaxLength (2) are separate kinds with their own keys.
            ''' </summary>
            MinValue
            MaxValue
            Type
            ''' <summary>
            ''' Numeric (6) is what CheckPortNumberFtp reports when the port text fails IsNumeric.
            ''' That check runs before the range tests, so a non-numeric port never reaches MinValue
            ''' or MaxValue.
            ''' </summary>
            Numeric
            EnumValue
            FormatPattern
            System
            ''' <summary>
            ''' ToString returns the name exactly as declared, so these two upper-case members
            ''' produce keys with the same casing, such as "ValidateError_TRACK_NAME_WORD".
            ''' </summary>
            TRACK_NAME_WORD
            USER_NAME_WORD
            ''' <summary>
            ''' The name is spelled Duplicat, and its key is "ValidateError_Duplicat". Correcting
            ''' the spelling would change the key string as well.
            ''' </summary>
            Duplicat
            CheckPassword
        End Enum

        Public Enum CATEGORY

            ' ========================================================================
            ' #2524 Ver.28
            ' [3]カテゴリNo
            ' ========================================================================
            SYSTEM = 0
            ''' <summary>
            ''' SYSTEM is set to 0 and ADMIN to 1, and the implicit members count on from there:
            ''' DATE_TIME is 2, SCAN 3, FAX 4 and MAIL_SEND 8. Writing out ADMIN = 1 changes
            ''' nothing, because 1 already follows 0.
            ''' </summary>
            ADMIN = 1
            DATE_TIME
            SCAN
            ''' <summary>
            ''' A category number is separate from the numbering inside the enum of the same name.
            ''' CATEGORY.FAX is 4, while the first member of the FAX enum, FaxID_ID, is 0.
            ''' </summary>
            FAX
            POWER
            WEEKLY_TIMER
            WORKING_DAY_SETTING
            MAIL_SEND
            NTP
            TCPIP_GENERAL
            TCPIP_GENERAL_IPV6
            TCPIP_GENERAL_IPSEC
            ROW_PORT
            FILTERING
            NETWARE
            IPP
            ''' <summary>
            ''' FTP_CLIENT is 17 as a category. Inside its own enum, Enable is 0 and PortNo is 4.
            ''' </summary>
            FTP_CLIENT
            SNMP
            WINDOWS_NETWORK
            APPLE_TALK
            LDAP
            MAIL_RECEIVE
            BONJOUR
            ''' <summary>
            ''' TCP_SOCKET is 24, between BONJOUR (23) and NETWORK_FAX_DETAIL (25). Moving a
            ''' category changes the number of every category after it.
            ''' </summary>
            TCP_SOCKET
            NETWORK_FAX_DETAIL
            NETWORK_FAX
            SMIME
            REFER_LICENCE
            MAIL_RECEIVE_SMTP
            WEBDAVSERVER
            WEBDAV
            ''' <summary>
            ''' WEBSERVICE is 32, so SERVERDOWNLIMIT, which follows it, is 33. Unlike most
            ''' categories here, SERVERDOWNLIMIT has no item enum in this class.
            ''' </summary>
            WEBSERVICE
            ' The external server's down limit, which plug-in 174's checks name.
            SERVERDOWNLIMIT

        End Enum

#Region "SYSTEM"


        ''' <summary>
        ''' The enum has 24 members, numbered 0 to 23. The GeneralContact group runs from 1 to 10
        ''' and the UserContact group from 11 to 14.
        ''' </summary>
        Public Enum SYSTEM
            SerialNumber = 0
            GeneralContact_SiteName
            GeneralContact_Info
            GeneralContact_ProductHelpUrl
            GeneralContact_CorpUrl
            GeneralContact_SupplyInfo
            GeneralContact_PhoneNumber
            GeneralContact_EmailAddress
            GeneralContact_UtilityLink
            GeneralContact_OnlineHelpUrl
            GeneralContact_DriverUrl
            UserContact_Contact
            UserContact_Name
            UserContact_Location
            UserContact_InternalNumber
            ''' <summary>
            ''' The Time members here start at 15 (Time_Year) and end at 23 (Time_TimeZone2_Minute).
            ''' DATE_TIME starts its own Time_Year at 0, so same-named members of the two enums are
            ''' never interchangeable.
            ''' </summary>
            Time_Year
            Time_Month
            Time_Day
            Time_Hour
            Time_Minute
            Time_Second
            ''' <summary>
            ''' Time_Second (20) exists only in this enum. Because of it, the time-zone members here
            ''' are 21 to 23, while in DATE_TIME they are 5 to 7.
            ''' </summary>
            Time_TimeZone2_GmtDirection
            Time_TimeZone2_Hour
            Time_TimeZone2_Minute
        End Enum

        ''' <summary>
        ''' POWER has four members: LowPower_Value 0, SleepMode_Enable 1, SleepMode_Value 2 and
        ''' SavePowerKey 3. The blank line after the declaration has no effect on the numbers.
        ''' </summary>
        Public Enum POWER

            LowPower_Value = 0
            SleepMode_Enable
            SleepMode_Value
            SavePowerKey
        End Enum

        ''' <summary>
        ''' DATE_TIME has no Time_Second, so Time_Minute (4) is followed directly by
        ''' Time_TimeZone2_GmtDirection (5).
        ''' </summary>
        Public Enum DATE_TIME
            Time_Year = 0
            Time_Month
            Time_Day
            Time_Hour
            Time_Minute
            Time_TimeZone2_GmtDirection
            Time_TimeZone2_Hour
            Time_TimeZone2_Minute
            ''' <summary>
            ''' The summer-time switch and its value come last, at 8 and 9. They follow the
            ''' time-zone members rather than the date members.
            ''' </summary>
            SummerTime_Enable
            SummerTime_Value
        End Enum

        ''' <summary>
        ''' Ipv6ServerAddressAutoObtain sits at 1, before ServerAddress, so ServerAddress is 2 and
        ''' PortNo is 3.
        ''' </summary>
        Public Enum NTP
            Enable = 0
            Ipv6ServerAddressAutoObtain
            ServerAddress
            PortNo
            AutoTimeSetting
            PollingTime
        End Enum

        ''' <summary>
        ''' The enum holds one list. WeeklyTimerSettingList_ArraySize is 1 and each entry's fields
        ''' are 2 to 7. LunchTime follows at 8 to 12 and OverTime at 13 and 14.
        ''' </summary>
        Public Enum WEEKLY_TIMER
            Enable = 0
            WeeklyTimerSettingList_ArraySize
            WeeklyTimerSettingList_WeeklyTimerSetting_Enable
            WeeklyTimerSettingList_WeeklyTimerSetting_Week
            WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Hour
            WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Minute
            WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Hour
            WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Minute
            LunchTime_Enable
            LunchTime_OnTime_Hour
            LunchTime_OnTime_Minute
            LunchTime_OffTime_Hour
            LunchTime_OffTime_Minute
            OverTime_Enable
            OverTime_Password
        End Enum

        ''' <summary>
        ''' Year and Month come first, at 0 and 1. The working-day list follows: its ArraySize is 2,
        ''' and each day's Day and Enable members are 3 and 4.
        ''' </summary>
        Public Enum WORKING_DAY_SETTING
            Year = 0
            Month
            WorkingDaySettingList_ArraySize
            WorkingDaySettingList_WorkingDay_Day
            WorkingDaySettingList_WorkingDay_Enable
        End Enum

#End Region

#Region "NETWORK"

        ''' <summary>
        ''' Only two members: Enable is 0 and BonjourName is 1.
        ''' </summary>
        Public Enum BONJOUR
            Enable = 0
            BonjourName
        End Enum

        ''' <summary>
        ''' The enum has 28 members, numbered 0 to 27, and holds two lists. CommunityList runs from
        ''' 6 (ArraySize) to 9, and UserList from 16 (ArraySize) to 25. The trap switches close the
        ''' enum at 26 and 27.
        ''' </summary>
        Public Enum SNMP
            Enable = 0
            EnableSnmpV1V2
            EnableSnmpV3
            EnableSnmpV1
            UdpPortNo
            WriteCommunityPermission
            CommunityList_ArraySize
            CommunityList_Community_Index
            CommunityList_Community_CommunityName
            CommunityList_Community_AccessRight
            EnableDiscoveryUser
            ReadUserSecurityLevel
            WriteUserSecurityLevel
            Snmpv3AuthType
            Snmpv3Encryption
            ContextName
            ''' <summary>
            ''' UserList_ArraySize is 16, and the per-user members run from UserList_User_Index (17)
            ''' to UserList_User_AccessType (25).
            ''' </summary>
            UserList_ArraySize
            UserList_User_Index
            UserList_User_UserName
            UserList_User_AuthPassword
            UserList_User_PrivacyPassword
            ''' <summary>
            ''' The current passwords are at 19 and 20. The Old pair follows at 21 and 22 and the Re
            ''' pair at 23 and 24, so each password has three separate members.
            ''' </summary>
            UserList_User_AuthPasswordOld
            UserList_User_PrivacyPasswordOld
            UserList_User_AuthPasswordRe
            UserList_User_PrivacyPasswordRe
            UserList_User_AccessType
            SnmpTrap_Enable
            SnmpTrap_AuthTrapEnable
        End Enum

        ''' <summary>
        ''' The IppAuthentication group runs from 5 to 9. OperationList_ArraySize is 10, and each
        ''' operation's Index, Type and Enable are 11 to 13.
        ''' </summary>
        Public Enum IPP
            Enable = 0
            PrinterName
            Location
            Info
            AcceptingJob
            IppAuthentication_Enable
            IppAuthentication_AuthenticationType
            IppAuthentication_UserName
            IppAuthentication_Password
            IppAuthentication_Realm
            OperationList_ArraySize
            OperationList_Operation_Index
            OperationList_Operation_Type
            OperationList_Operation_Enable
        End Enum

        ''' <summary>
        ''' The enum has 35 members, numbered 0 to 34. ServerList_ArraySize is 2, and each server's
        ''' fields start at 3.
        ''' </summary>
        Public Enum LDAP
            Enable = 0
            DefaultServer
            ServerList_ArraySize
            ServerList_Server_Index
            ServerList_Server_ServerName
            ServerList_Server_ServerAddress
            ServerList_Server_SslOn
            ServerList_Server_PortNo
            ServerList_Server_SslPortNo
            ServerList_Server_CheckCertificate
            ServerList_Server_ExpirationDate
            ServerList_Server_CN
            ServerList_Server_KeyDirections
            ServerList_Server_Chain
            ServerList_Server_LapseConfirmation
            ServerList_Server_AuthenticationMethod
            ServerList_Server_ServerAuthenticationMethod
            ServerList_Server_Referral
            ServerList_Server_LdapSearch
            ServerList_Server_TimeOut
            ServerList_Server_DefaultSearchCondition_Name
            ServerList_Server_DefaultSearchCondition_MailAddress
            ServerList_Server_DefaultSearchCondition_FaxNo
            ServerList_Server_DefaultSearchCondition_LastName
            ServerList_Server_DefaultSearchCondition_FirstName
            ServerList_Server_DefaultSearchCondition_CityName
            ServerList_Server_DefaultSearchCondition_Organization
            ServerList_Server_DefaultSearchCondition_OrganizationUnit
            ''' <summary>
            ''' A list nested inside the server list is also flattened.
            ''' AuthenticationUserList_ArraySize is 28 and its user fields are 29 to 32. After that
            ''' the server's own fields resume with SearchBase at 33 and MaxResult at 34.
            ''' </summary>
            ServerList_Server_AuthenticationUserList_ArraySize
            ServerList_Server_AuthenticationUserList_AuthenticationUser_Index
            ServerList_Server_AuthenticationUserList_AuthenticationUser_User
            ServerList_Server_AuthenticationUserList_AuthenticationUser_Password
            ServerList_Server_AuthenticationUserList_AuthenticationUser_DomainName
            ServerList_Server_SearchBase
            ServerList_Server_MaxResult
        End Enum

        ''' <summary>
        ''' The enum holds two lists. The SMB printer list has ArraySize 8 and fields 9 and 10, and
        ''' the WINS server list has ArraySize 13 and fields 14 to 16. Wins_NodeType (17) and
        ''' Wins_DirectHosting (18) come after it.
        ''' </summary>
        Public Enum WINDOWS_NETWORK
            WorkGroup = 0
            Host
            Comment
            ScanFunction_Enable
            ScanFunction_NtlmSetting
            ScanFunction_NtlmUserAuthentication
            ScanFunction_DfsSetting
            PrintFunction_Enable
            PrintFunction_SmbPrinterList_ArraySize
            PrintFunction_SmbPrinterList_SmbPrinter_Index
            PrintFunction_SmbPrinterList_SmbPrinter_Name
            Wins_Enable
            Wins_AutoObtainSetting
            Wins_ServerList_ArraySize
            Wins_ServerList_Server_Index
            Wins_ServerList_Server_Priority
            Wins_ServerList_Server_IpAddress
            Wins_NodeType
            Wins_DirectHosting
        End Enum

        ''' <summary>
        ''' Certificate members share names across enums but not numbers. CheckCertificate is 7
        ''' here, 12 in MAIL_RECEIVE and 4 in TCP_SOCKET, so a number must always be read with its
        ''' own enum.
        ''' </summary>
        Public Enum WEBDAV
            Enable = 0
            Proxy_ServerAddress
            Proxy_PortNo
            Proxy_UserName
            Proxy_Password
            TimeOut
            CertificationCharSet
            CheckCertificate
            ExpirationDate
            CN
            KeyDirections
            Chain
            LapseConfirmation
        End Enum

        ''' <summary>
        ''' TcpIp
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum TCPIP_GENERAL
            ' TCP/IP(AYC)
            Enable = 0
            ''' <summary>
            ''' Enable keeps its explicit 0, so Ipv6Enable is 1. The auto-config list has ArraySize
            ''' 3 and fields 4 and 5. The address members are 6 to 8 and the host and domain members
            ''' are 9 and 10.
            ''' </summary>
            Ipv6Enable
            Address_IpDefinitionMethod ' IP定義方法
            Address_AutoConfigList_ArraySize ' IPアドレスオートコンフィグレーションリストArraySize
            Address_AutoConfigList_AutoConfig_Index ' IPアドレスオートコンフィグレーションリスト順序
            Address_AutoConfigList_AutoConfig_Enable ' IPアドレスオートコンフィグレーションリストコンテンツ
            Address_IpAddress
            Address_Subnetmask
            Address_Gateway
            Dns_HostName
            Dns_DomainName
            Dns_DnsDomainAutoObtain
            Dns_DnsServerAutoObtain
            Dns_DynamicDnsSetting
            ''' <summary>
            ''' The DNS search-domain list has ArraySize 14 and fields 15 and 16. The DNS server
            ''' list follows, with ArraySize 17 and fields 18 to 20, the last member.
            ''' </summary>
            Dns_DnsSearchDomainList_ArraySize
            Dns_DnsSearchDomainList_DnsSearchDomain_Index
            Dns_DnsSearchDomainList_DnsSearchDomain_DomainName
            Dns_ServerList_ArraySize
            Dns_ServerList_Server_Index
            Dns_ServerList_Server_Priority
            Dns_ServerList_Server_IpAddress
        End Enum

        ''' <summary>
        ''' TcpIpv6
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum TCPIP_GENERAL_IPV6
            ''' <summary>
            ''' Five members: the Auto switch is 0, followed by the global address (1), prefix
            ''' length (2), link-local address (3) and gateway address (4).
            ''' </summary>
            TcpipIpv6Address_Auto = 0
            TcpipIpv6Address_GlobalAddress
            TcpipIpv6Address_PrefixLength
            TcpipIpv6Address_LinkLocalAddress
            TcpipIpv6Address_GatewayAddress
        End Enum

        ''' <summary>
        ''' TcpIpsec
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum TCPIP_GENERAL_IPSEC
            ' IPSECプロトコル利用設定
            TcpipIpsec_Enable = 0
            ' IPSEEC以外
            TcpipIpsec_Ike_IkeInfoList_ArraySize
            ''' <summary>
            ''' TcpipIpsec_Enable is 0 and the IKE list's ArraySize is 1, so the IKE per-entry
            ''' fields start here at 2 and end at 5. EffectiveTime (6) and DiffieHellmanGroup (7)
            ''' follow.
            ''' </summary>
            TcpipIpsec_Ike_IkeInfoList_IkeInfo_Index
            TcpipIpsec_Ike_IkeInfoList_IkeInfo_Entry
            TcpipIpsec_Ike_IkeInfoList_IkeInfo_EncryptionAlgorithm
            TcpipIpsec_Ike_IkeInfoList_IkeInfo_AuthenticationAlgorithm
            TcpipIpsec_Ike_EffectiveTime
            TcpipIpsec_Ike_DiffieHellmanGroup
            ''' <summary>
            ''' The IPsec SA list has ArraySize 8 and fields 9 to 14. ScrapTime is 15.
            ''' </summary>
            TcpipIpsec_IpsecSa_IpsecSaInfoList_ArraySize
            TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_Index
            TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_Entry
            TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_SecurityProtocol
            TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_EspEncryptionAlgorithm
            TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_EspAuthAlgorithm
            TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_AhAuthAlgorithm
            TcpipIpsec_IpsecSa_ScrapTime
            ''' <summary>
            ''' The PFS list has ArraySize 16 and fields 17 to 22, and CapsuleMode (22) is the last
            ''' member. Each of the three lists in this enum begins with its own ArraySize member.
            ''' </summary>
            TcpipIpsec_CorrespondencePartAddress_PfsInfoList_ArraySize
            TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Index
            TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Entry
            TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_PerfectForwardSecrecy
            TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Address
            TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_PreSharedKey
            TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_CapsuleMode
        End Enum

        ''' <summary>
        ''' The enum has 17 members, numbered 0 to 16. The WebService group runs from 0 to 7,
        ''' PrintService from 8 to 11 and ScanService from 12 to 16. The blank line before End Enum
        ''' has no effect.
        ''' </summary>
        Public Enum WEBSERVICE
            WebService_EnableSsl = 0
            WebService_FriendlyName
            WebService_PublicationService
            WebService_CheckCertificate
            WebService_ExpirationDate
            WebService_KeyDirections
            WebService_Chain
            WebService_LapseConfirmation
            PrintService_Enable
            PrintService_PrinterName
            PrintService_PlaceName
            PrintService_PrinterInfo
            ScanService_Enable
            ScanService_ScannerName
            ScanService_PlaceName
            ScanService_ScannerInfo
            ScanService_TimeOut

        End Enum

#End Region

#Region "FAX"

        ''' <summary>
        ''' Unlike the other enums, most members here have written-out values. These agree with
        ''' counting from 0: the 76 members run from 0 to 75 without gaps. Because VB accepts two
        ''' members with the same value, inserting a member without renumbering the explicit ones
        ''' after it would produce a duplicate instead of a shift.
        ''' </summary>
        Public Enum FAX

            FaxID_ID = 0
            ''' <summary>
            ''' FaxID_Name has no value of its own and takes 1, the number after FaxID_ID.
            ''' </summary>
            FaxID_Name
            Information_Tti = 2
            ''' <summary>
            ''' Information_Rti is implicit as well and takes 3, the number after Information_Tti =
            ''' 2.
            ''' </summary>
            Information_Rti
            Information_PrintReceiversName = 4
            CircuitParameter_DialType = 5
            CircuitParameter_ReceiveType = 6
            CircuitParameter_NumberOfReceive = 7
            CircuitParameter_NumberOfReDial = 8
            CircuitParameter_IntervalOfReDial = 9
            CircuitParameter_AutoCircuitChange = 10
            CircuitParameter_OuterTelephone_Sound = 11
            CircuitParameter_OuterTelephone_CallTime = 12
            CircuitParameter_AnsweringDevice = 13
            CircuitParameter_CircuitMonitorSound_Enable = 14
            CircuitParameter_CircuitMonitorSound_Volume = 15
            SendReceiveMode_SendMode = 16
            SendReceiveMode_ReceiveMode = 17
            SendReceiveMode_OutputTray = 18
            SendReceiveMode_PowerSave = 19
            SendReceiveMode_InchPaper = 20
            SendReceiveMode_PaperSelect_Type = 21
            SendReceiveMode_PaperSelect_SizeCode = 22
            SendReceiveMode_MinimumMagnification = 23
            SendReceiveMode_PageSplit = 24
            SendReceiveMode_FeedTray = 25
            SendReceiveMode_DeleteAfterPolling = 26
            SendReceiveMode_Copies = 27
            SendReceiveMode_Refuse = 28
            SendReceiveMode_DuplexPrint = 29
            SendReceiveMode_BoxError_Over4Digit = 30
            SendReceiveMode_BoxError_UnregisteredBox = 31
            SendReceiveMode_AddressCheckDisplay = 32
            SendReceiveMode_ProhibitMultiSend = 33
            ''' <summary>
            ''' The PBX members are 34 and 35. The Report group runs from 36 to 46, the Function
            ''' group from 47 to 50 and Forwarding from 51 to 55.
            ''' </summary>
            Pbx_Enable = 34
            Pbx_OutlineAccessCode = 35
            Report_CommunicationList = 36
            Report_Result = 37
            Report_Sequential = 38
            Report_TimerReserve = 39
            Report_Confidential = 40
            Report_Board = 41
            Report_RelayResult = 42
            Report_RelayAccept = 43
            Report_PcFaxError = 44
            Report_Broadcast = 45
            Report_ShowSendResult = 46
            Function_FCode = 47
            Function_NumberDisplay = 48
            Function_NameDisplay = 49
            Function_Bind = 50
            Forwarding_LineType = 51
            Forwarding_Kind = 52
            Forwarding_To = 53
            Forwarding_Condition = 54
            Forwarding_TargetNo = 55
            DialIn_Enable = 56
            DialIn_FaxNo = 57
            DialIn_TelNo = 58
            DialIn_PcFaxNo = 59
            RemoteOn_Enable = 60
            RemoteOn_No = 61
            RemoteOn_NoEx = 62
            MemoryReceive_ReceiveOn = 63
            Resend_Enable = 64
            Resend_KeepTime = 65
            CloseReceive_CloseOn = 66
            CloseReceive_Password = 67
            ''' <summary>
            ''' The multi-line members repeat earlier names under a MultiLinesSetting prefix, with
            ''' their own numbers. MultiLinesSetting_CircuitParameter_DialType is 68, while
            ''' CircuitParameter_DialType is 5.
            ''' </summary>
            MultiLinesSetting_CircuitParameter_DialType = 68
            MultiLinesSetting_CircuitParameter_NumberOfReceive = 69
            MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable = 70
            MultiLinesSetting_Function_PcFaxSetting = 71
            MultiLinesSetting_Function_NumberDisplay = 72
            MultiLinesSetting_Function_NameDisplay = 73
            MultiLinesSetting_LineSetting_Line2Setting = 74
            MultiLinesSetting_MultiLinesFaxID = 75
        End Enum

        ''' <summary>
        ''' The SMTP send members are 0 and 1 and the SMTP receive members are 2 to 4, so the two
        ''' port members are 0 (send) and 3 (receive).
        ''' </summary>
        Public Enum NETWORK_FAX_DETAIL
            SmtpSend_PortNo = 0
            SmtpSend_TimeOut
            SmtpReceive_Enable
            SmtpReceive_PortNo
            SmtpReceive_TimeOut
        End Enum

        ''' <summary>
        ''' NetworkFaxSetting_SipFax_PortNo is 3, after the type (1) and the IP address (2).
        ''' CompressMono closes the enum at 4.
        ''' </summary>
        Public Enum NETWORK_FAX
            Report_NetworkFaxError = 0
            NetworkFaxSetting_Type
            NetworkFaxSetting_SipFax_IpAddress
            NetworkFaxSetting_SipFax_PortNo
            NetworkFaxSetting_CompressMono
        End Enum

#End Region

#Region "ADMIN"
        ''' <summary>
        ''' ADMIN has three members, 0 to 2: Name, InternalTelephone and Address. As a category,
        ''' ADMIN is 1.
        ''' </summary>
        Public Enum ADMIN
            Name = 0
            InternalTelephone
            Address
        End Enum
#End Region

#Region "MAIL_SEND"
        ''' <summary>
        ''' The enum has 29 members, numbered 0 to 28. PortNo is 3, and SslTslPortNo is 7.
        ''' </summary>
        Public Enum MAIL_SEND
            Enable = 0
            ScanSending
            ServerAddress
            PortNo
            From
            ''' <summary>
            ''' From has no number of its own here and takes 4, so ReplyTo is 5 and UserSslTsl is 6.
            ''' </summary>
            ReplyTo
            UserSslTsl
            SslTslPortNo
            EncryptionSetting
            CheckCertificate
            ExpirationDate
            CN
            KeyDirections
            Chain
            LapseConfirmation
            StatusNotify
            TotalCounterNotify
            ''' <summary>
            ''' The authentication members run from 17 (Authentication_Type) to 22
            ''' (Authentication_SmtpAuthSetting_Realm).
            ''' </summary>
            Authentication_Type
            Authentication_PopBeforeSmtpSetting
            Authentication_SmtpAuthSetting_UseUserAuthentication
            Authentication_SmtpAuthSetting_User
            Authentication_SmtpAuthSetting_Password
            Authentication_SmtpAuthSetting_Realm
            FromSelect
            TimeOut
            ''' <summary>
            ''' The size limits close the enum: ServerLimit is 25 and 26, and BinaryDivision is 27
            ''' and 28.
            ''' </summary>
            ServerLimit_Enable
            ServerLimit_LimitSize
            BinaryDivision_Enable
            BinaryDivision_DivisionSize
        End Enum

#End Region

#Region "NETWARE"

        ''' <summary>
        ''' The enum holds two lists. The P-server list has ArraySize 5 and fields 6 to 13, and the
        ''' N-printer list has ArraySize 14 and fields 15 to 17.
        ''' </summary>
        Public Enum NETWARE
            Enable = 0
            FrameType
            PrintMode
            EnableAuthenticationSystem
            EnableIpx
            PServerList_ArraySize
            PServerList_PServer_Index
            PServerList_PServer_Mode
            PServerList_PServer_Name
            PServerList_PServer_Password
            PServerList_PServer_FileServer
            PServerList_PServer_Tree
            PServerList_PServer_Context
            PServerList_PServer_QueueScanRate
            NPrinterList_ArraySize
            NPrinterList_NPrinter_Index
            NPrinterList_NPrinter_Name
            NPrinterList_NPrinter_Number
        End Enum

#End Region

#Region "SCAN"
        ''' <summary>
        ''' The enum holds four lists, each starting with an ArraySize: content at 0, subject at 4,
        ''' prefix at 8 and suffix at 11. The members after the lists start at 14.
        ''' </summary>
        Public Enum SCAN
            ContentInfoList_ArraySize = 0
            ContentInfoList_ContentInfo_ContentNo
            ContentInfoList_ContentInfo_Entry
            ContentInfoList_ContentInfo_Content
            ''' <summary>
            ''' The subject list sits between the content list and the prefix list. Inserting it
            ''' there pushed the prefix list, the suffix list and everything after them back by
            ''' four.
            ''' </summary>
            SubjectInfoList_ArraySize ' Ver.3.0 件名：（新規）
            SubjectInfoList_SubjectInfo_SubjectNo
            SubjectInfoList_SubjectInfo_Entry
            SubjectInfoList_SubjectInfo_SubjectTitle
            PrefixInfoList_ArraySize
            PrefixInfoList_PrefixInfo_Index
            PrefixInfoList_PrefixInfo_Prefix
            SuffixInfoList_ArraySize
            SuffixInfoList_SuffixInfo_Index
            SuffixInfoList_SuffixInfo_Suffix
            ''' <summary>
            ''' The panel-lock timeout is 14 and the two e-mail default members are 15 and 16.
            ''' CompressMono is 17 and CompressJpeg is 18.
            ''' </summary>
            Function_RealTwainDefault_PanelLockTimeOut
            ScanDefault_SendDetailMode_Email_SubjectNo
            ScanDefault_SendDetailMode_Email_ContentNo
            CompressMono
            CompressJpeg

            '#2524 Ver.22.02
            CompactPdfQuality
            ''' <summary>
            ''' CompactPdfQuality is 19, so ScanToUsb is 20. Both were appended at the end, so no
            ''' earlier number changed.
            ''' </summary>
            ScanToUsb

        End Enum
#End Region

#Region "NET_STAT"
        ''' <summary>
        ''' The enum sits in a region titled NET_STAT but is named ROW_PORT, and CATEGORY uses that
        ''' name (13). It holds one list: ArraySize is 0 and each port's fields are 1 to 9.
        ''' </summary>
        Public Enum ROW_PORT
            PortInfoList_ArraySize = 0
            PortInfoList_PortInfo_Index
            PortInfoList_PortInfo_Enable
            PortInfoList_PortInfo_PortNo
            PortInfoList_PortInfo_PrintSetting_Enable
            PortInfoList_PortInfo_PrintSetting_PrintNumber
            PortInfoList_PortInfo_PrintSetting_Duplex
            PortInfoList_PortInfo_PrintSetting_Staple
            PortInfoList_PortInfo_PrintSetting_Punch
            PortInfoList_PortInfo_PrintSetting_Binding
        End Enum


#End Region

#Region "MAIL_SEND"

        ''' <summary>
        ''' The enum sits in a second region titled MAIL_SEND. Region titles do not affect
        ''' compilation, so SMIME is its own enum, numbered 0 to 11.
        ''' </summary>
        Public Enum SMIME
            Condition = 0
            Enable
            Signature
            Encryption
            UntrustedMail
            AutomaticObtain
            PrintInfomation
            CheckCertificate
            ExpirationDate
            KeyDirections
            Chain
            LapseConfirmation
        End Enum

#End Region


#Region "REFER_LICENCE"

        ''' <summary>
        ''' The enum is a single list: ArraySize is 0, and each group's number, name and level are 1
        ''' to 3.
        ''' </summary>
        Public Enum REFER_LICENCE
            ReferLicenceGroupList_ArraySize = 0
            ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo
            ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName
            ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel
        End Enum


#End Region


#Region "MAIL_RECEIVE_SMTP"

        ''' <summary>
        ''' The enum has 27 members, numbered 0 to 26. The authentication list has ArraySize 6 and
        ''' fields 7 to 10, and the four AuthenticationMethod switches are 11 to 14.
        ''' </summary>
        Public Enum MAIL_RECEIVE_SMTP
            Enable = 0
            SslType
            PortNo
            SslPortNo
            TimeOut
            Authentication_Type
            Authentication_AuthSettingList_ArraySize
            Authentication_AuthSettingList_AuthSetting_Index
            Authentication_AuthSettingList_AuthSetting_Entry
            Authentication_AuthSettingList_AuthSetting_User
            Authentication_AuthSettingList_AuthSetting_Password
            Authentication_AuthenticationMethod_Login
            Authentication_AuthenticationMethod_Plain
            Authentication_AuthenticationMethod_CramMd5
            Authentication_AuthenticationMethod_DigestMd5
            ''' <summary>
            ''' The two domain filters have the same layout. Admission runs from 15 to 19 and
            ''' rejection from 20 to 24, so each rejection member is its admission twin plus 5.
            ''' </summary>
            DomainFilter_AdmissionDomain_Enable
            DomainFilter_AdmissionDomain_DomainInfoList_ArraySize
            DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
            DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
            DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
            DomainFilter_RejectionDomain_Enable
            DomainFilter_RejectionDomain_DomainInfoList_ArraySize
            DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index
            DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry
            DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain
            DsnResult
            MaxConnectCount
        End Enum


#End Region


#Region "TCP_SOCKET"

        Public Enum TCP_SOCKET
            ''' <summary>
            ''' This is the one enum here whose first member has no explicit = 0. VB still gives it
            ''' 0, so PortNo is 1 and AsciiModePortNo, the last member, is 11.
            ''' </summary>
            Enable
            PortNo
            UserSslTsl
            SslPortNo
            CheckCertificate
            ExpirationDate
            CN
            KeyDirections
            Chain
            LapseConfirmation
            AsciiMode
            AsciiModePortNo
        End Enum


#End Region

#End Region


        ''' <summary>
        ''' Key地番号用定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ABBR
            ''' <summary>
            ''' The enum has 73 members, numbered 0 to 72. Its SendConfiguration and
            ''' FaxConfiguration members have the same names as members of PROGRAM_KEY but smaller
            ''' numbers.
            ''' </summary>
            AbbrNo = 0
            Name
            SearchKey
            WellUse
            SendConfiguration_SendGroup
            SendConfiguration_NotificationMode_Notification
            SendConfiguration_NotificationMode_EmailMode_ToInfo
            SendConfiguration_EmailInfo_SubjectNo
            SendConfiguration_EmailInfo_ContentsNo
            ''' <summary>
            ''' SendConfiguration_AddressInfo_SendMode is 9 here and 281 in PROGRAM_KEY. From
            ''' SendGroup (4) through IfaxMode_ToInfo (26), both enums list the same names in the
            ''' same order, so the offset between them is 272 throughout that range.
            ''' </summary>
            SendConfiguration_AddressInfo_SendMode
            SendConfiguration_AddressInfo_EmailMode_ToInfo
            SendConfiguration_AddressInfo_FtpServerMode_User
            SendConfiguration_AddressInfo_FtpServerMode_Password
            SendConfiguration_AddressInfo_FtpServerMode_Folder
            SendConfiguration_AddressInfo_FtpServerMode_Address
            SendConfiguration_AddressInfo_FtpServerMode_PortNo
            SendConfiguration_AddressInfo_FtpServerMode_Proxy
            SendConfiguration_AddressInfo_FtpServerMode_Anonymous
            SendConfiguration_AddressInfo_FtpServerMode_Passive
            SendConfiguration_AddressInfo_SmbMode_Host
            SendConfiguration_AddressInfo_SmbMode_User
            SendConfiguration_AddressInfo_SmbMode_Password
            SendConfiguration_AddressInfo_SmbMode_Folder
            SendConfiguration_AddressInfo_BoxMode_Name
            SendConfiguration_AddressInfo_BoxMode_BoxID
            SendConfiguration_AddressInfo_FaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IfaxMode_ToInfo
            ''' <summary>
            ''' After IfaxMode_ToInfo the two enums go separate ways. Here the SIP and IP-address
            ''' fax members (27 to 29) and the WebDav members (30 to 36) come before AbbrNo (37).
            ''' PROGRAM_KEY puts its AbbrNo first, at 299, so the offset of 272 no longer holds.
            ''' </summary>
            SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IpAddressFaxMode_Address
            SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
            SendConfiguration_AddressInfo_WebDavMode_User
            SendConfiguration_AddressInfo_WebDavMode_Password
            SendConfiguration_AddressInfo_WebDavMode_Folder
            SendConfiguration_AddressInfo_WebDavMode_Address
            SendConfiguration_AddressInfo_WebDavMode_PortNo
            SendConfiguration_AddressInfo_WebDavMode_Proxy
            SendConfiguration_AddressInfo_WebDavMode_Ssl
            SendConfiguration_AddressInfo_AbbrNo
            SendConfiguration_AddressInfo_GroupAbbrNo
            ''' <summary>
            ''' The FaxConfiguration block runs from 39 to 72. It matches PROGRAM_KEY's block from
            ''' 311 to 344 name for name, so the offset of 272 holds again.
            ''' </summary>
            FaxConfiguration_FaxCommonMode_FaxCapability
            FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
            FaxConfiguration_FaxCommonMode_CommLine_Line
            FaxConfiguration_FaxCommonMode_Overseas
            FaxConfiguration_FaxCommonMode_Ecm
            FaxConfiguration_FaxCommonMode_V34Modem
            FaxConfiguration_FaxCommonMode_InOutSide_Enable
            FaxConfiguration_FaxCommonMode_InOutSide_Side
            FaxConfiguration_FaxCommonMode_NumberOfOriginal
            FaxConfiguration_FaxCommonMode_Check
            FaxConfiguration_FaxSendMode_QuickSend
            FaxConfiguration_FaxSendMode_PasswordSend
            FaxConfiguration_FaxSendMode_PollingSend
            FaxConfiguration_FaxSendMode_FCode
            FaxConfiguration_FaxSendMode_IdSend
            FaxConfiguration_FaxSendMode_Timer_Enable
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Hour
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Minute
            FaxConfiguration_FaxSendMode_TxSUB
            FaxConfiguration_FaxSendMode_TxPWD
            FaxConfiguration_FaxSendMode_TxSEP
            FaxConfiguration_IfaxMode_Capability_IfaxCapability
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthB4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA3
            FaxConfiguration_IfaxMode_Capability_Compression_Mh
            FaxConfiguration_IfaxMode_Capability_Compression_Mr
            FaxConfiguration_IfaxMode_Capability_Compression_Mmr
            FaxConfiguration_IfaxMode_Capability_Compression_Jbig
        End Enum

        ''' <summary>
        ''' Group地番号用定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum GROUP_ABBR
            ''' <summary>
            ''' The abbreviation-number list has ArraySize 3 and one value member, AbbrNo, at 4.
            ''' This list has no Index member.
            ''' </summary>
            GroupAbbrNo = 0
            Name
            SendGroup
            AbbrNoList_ArraySize
            AbbrNoList_AbbrNo
        End Enum

        ''' <summary>
        ''' Track種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum TRACK_SETTING
            ''' <summary>
            ''' The limit members run from 4 (TotalPrint_Limit) to 17 (ColorSend_Limit).
            ''' BoxNumberLimit_LimitOn and BoxNumberLimit_Limit follow at 18 and 19.
            ''' </summary>
            TrackID = 0
            TrackName
            TrackInfo
            TrackPassword
            TotalPrint_Limit                 '#2649 Ver.30
            TotalPrint_LimitOn               '#2649 Ver.30
            BwPrint_LimitOn                  '#2649 Ver.30
            BwPrint_Print                    '#2649 Ver.30
            BwPrint_Limit                    '#2649 Ver.30
            ColorPrint_LimitOn               '#2649 Ver.30
            ColorPrint_Print                 '#2649 Ver.30
            ColorPrint_Limit                 '#2649 Ver.30
            BwSend_Send                      '#2649 Ver.30
            BwSend_LimitOn                   '#2649 Ver.30
            BwSend_Limit                     '#2649 Ver.30
            ColorSend_Send                   '#2649 Ver.30
            ColorSend_LimitOn                '#2649 Ver.30
            ColorSend_Limit                  '#2649 Ver.30
            'Ver.33 #2876
            BoxNumberLimit_LimitOn
            ''' <summary>
            ''' BoxNumberLimit_Limit is 19, the last member. In AUTH_USER_SETTING the same name is
            ''' 15, so the two enums must not be mixed.
            ''' </summary>
            BoxNumberLimit_Limit
        End Enum

#If IT5PH42PLUGIN Then
        ' The fields of plug-in 176's server groups and IC-card server groups that its checks name.
        Public Enum AUTH_SETTING_SERVER_GROUP_INFO
            ''' <summary>
            ''' This enum is compiled only when IT5PH42PLUGIN is defined, so any code that names it
            ''' must sit under the same condition. Its first member has no explicit value and still
            ''' starts at 0.
            ''' </summary>
            ServerGroupName
            ServerSelect1
            ServerSelect2
        End Enum

        ''' <summary>
        ''' This enum has the same three names and the same numbers, 0 to 2, as the one above. It is
        ''' still a separate type, so a value of one is not a value of the other.
        ''' </summary>
        Public Enum AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO
            ServerGroupName
            ServerSelect1
            ServerSelect2
        End Enum
#End If

        ''' <summary>
        ''' Authentication種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AUTH_SETTING
            ''' <summary>
            ''' CommonMode_LogoutDisplaySetting sits at 3, inside the list rather than at its end,
            ''' so every AuthMode member after it is one higher than it would otherwise be.
            ''' AuthMode_AuthType is 4.
            ''' </summary>
            CommonMode_LimitAction = 0
            CommonMode_NoAuthPrintOn
            CommonMode_NoAuthPullScanOn
            '#3685　Ver.36　START
            CommonMode_LogoutDisplaySetting
            AuthMode_AuthType
            AuthMode_ListOn
            AuthMode_AssignedAuthUser
            AuthMode_PublicUser
            AuthMode_BoxAdmin                                    'V4.2#5108対応 コンポネント認証機能サポート
            AuthMode_EnableHomeAddress
            '#3111　Ver.32 START
            AuthMode_SendAddressLimit
            ''' <summary>
            ''' The ServerSetting members run from 11 to 28. Its ActiveDirectoryDomainInfoList has
            ''' ArraySize 14 and fields 15 to 17. The FunctionLimit switches are 22 to 28.
            ''' </summary>
            AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTime
            AuthMode_ServerSetting_ServerType
            AuthMode_ServerSetting_DefaultActiveDirectoryDomain
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ArraySize
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ActiveDirectoryDomainInfo_Index
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ActiveDirectoryDomainInfo_Entry
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ActiveDirectoryDomainInfo_ActiveDirectoryDomain
            AuthMode_ServerSetting_NtlmDomain
            AuthMode_ServerSetting_NdsTree
            AuthMode_ServerSetting_NdsContext
            AuthMode_ServerSetting_AuthenticationWithPassword
            AuthMode_ServerSetting_FunctionLimit_EnablePrint
            AuthMode_ServerSetting_FunctionLimit_EnableScan
            AuthMode_ServerSetting_FunctionLimit_EnablePrintSend
            AuthMode_ServerSetting_FunctionLimit_EnableCopy       'Ver3.5 #1403 Copy制限有効設定のデフォルト変更
            AuthMode_ServerSetting_FunctionLimit_EnableFaxSend
            AuthMode_ServerSetting_FunctionLimit_EnableBox
            ''' <summary>
            ''' TrackMode_TrackType follows FunctionLimit_EnableScanToUsb (28) and is 29.
            ''' AuthMode_PrintEasyAuthenticationEnable is last, at 30.
            ''' </summary>
            AuthMode_ServerSetting_FunctionLimit_EnableScanToUsb ' #2524 Ver.22.02
            '#3111　Ver.32 E N D
            TrackMode_TrackType 'Ver.33 #2876
            ' The print-easy authentication switch, which plug-ins 174's and 171's security checks name.
            AuthMode_PrintEasyAuthenticationEnable
        End Enum

        ' #2943 Ver.31 Start
        ''' <summary>
        ''' Authentication種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AUTH_SETTING_AUTHENTICATION_SERVER_INFO
            ''' <summary>
            ''' The enum is laid out like a single element of a server list: Index is 0 and Entry is
            ''' 1. The LDAP server fields run from 8 (ServerAddress) to 15 (SearchAttribute).
            ''' </summary>
            Index = 0
            Entry
            ServerName
            ServerType
            ActiveDirectoryInfo_ActiveDirectoryDomain
            NtlmInfo_NtlmDomain
            NdsInfo_NdsTree
            NdsInfo_NdsContext
            LdapServerInfo_ServerAddress
            LdapServerInfo_SslOn
            LdapServerInfo_PortNo
            LdapServerInfo_SslPortNo
            LdapServerInfo_AuthenticationMethod
            LdapServerInfo_TimeOut
            LdapServerInfo_SearchBase
            LdapServerInfo_SearchAttribute
        End Enum
        ' #2943 Ver.31 End

        ''' <summary>
        ''' UserSetting種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AUTH_USER_SETTING
            ''' <summary>
            ''' The enum runs from 0 to 36, plus PINCode at 37 when IT5PH42PLUGIN is defined. The
            ''' conditional member is last, so members 0 to 36 have the same numbers in both builds.
            ''' </summary>
            AuthNo = 0
            UserType
            Address
            UserName
            Password
            TrackID
            TrackName
            FunctionLimit_EnablePrint
            FunctionLimit_EnableScan
            FunctionLimit_EnablePrintSend
            FunctionLimit_EnableCopy
            FunctionLimit_EnableFaxSend
            FunctionLimit_EnableBox
            FunctionLimit_EnableScanToUsb ' #2524 Ver.22.02
            ''' <summary>
            ''' The box limit is 14 and 15 here, before the print and send limits, which run from 16
            ''' to 29. TRACK_SETTING has the opposite order, with its print and send limits at 4 to
            ''' 17 and its box limit at 18 and 19.
            ''' </summary>
            BoxNumberLimit_LimitOn
            BoxNumberLimit_Limit
            TotalPrint_Limit                 '#2649 Ver.30
            TotalPrint_LimitOn               '#2649 Ver.30
            BwPrint_LimitOn                  '#2649 Ver.30
            BwPrint_Print                    '#2649 Ver.30
            BwPrint_Limit                    '#2649 Ver.30
            ColorPrint_LimitOn               '#2649 Ver.30
            ColorPrint_Print                 '#2649 Ver.30
            ColorPrint_Limit                 '#2649 Ver.30
            BwSend_Send                      '#2649 Ver.30
            BwSend_LimitOn                   '#2649 Ver.30
            BwSend_Limit                     '#2649 Ver.30
            ColorSend_Send                   '#2649 Ver.30
            ColorSend_LimitOn                '#2649 Ver.30
            ColorSend_Limit                  '#2649 Ver.30
            ''' <summary>
            ''' The ReferLicence members run from 30 to 35. The refer-group list has ArraySize 33,
            ''' and its ReferGroupNo and Enable are 34 and 35.
            ''' </summary>
            ReferLicence_ReferLevelSetting_EnableReferLevel    'V4.0より追加
            ReferLicence_ReferLevelSetting_ReferLevel
            ReferLicence_ReferGroupSetting_EnableReferGroup
            ReferLicence_ReferGroupSetting_ReferGroupList_ArraySize
            ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
            ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
            ''' <summary>
            ''' IcCard_ID_Input_Error is 36, the last member that exists in every build.
            ''' </summary>
            IcCard_ID_Input_Error
#If IT5PH42PLUGIN Then
            ' Plug-in 176's user check names the PIN.
            PINCode
#End If
        End Enum
        '2015/12/09
        Public Enum WEBDAVSERVER
            ''' <summary>
            ''' Three password members follow Enable (0) and SSL (1): CounterPassword 2,
            ''' CurrentCounterPassword 3 and CounterPasswordRe 4.
            ''' </summary>
            Enable = 0
            SSL
            CounterPassword
            CurrentCounterPassword
            CounterPasswordRe
        End Enum

        ''' <summary>
        ''' The enum holds five lists. Each has an ArraySize followed by two fields, with the
        ''' ArraySize members at 2, 5, 8, 11 and 14.
        ''' </summary>
        Public Enum TRACK_COUNTER
            TrackType = 0
            TrackID
            TotalCounterList_ArraySize
            TotalCounterList_TotalCounter_CounterType
            TotalCounterList_TotalCounter_Count
            CopyCounterList_ArraySize
            CopyCounterList_CopyCounter_CounterType
            CopyCounterList_CopyCounter_Count
            PrintCounterList_ArraySize
            PrintCounterList_PrintCounter_CounterType
            PrintCounterList_PrintCounter_Count
            ScanFaxCounterList_ArraySize
            ScanFaxCounterList_ScanFaxCounter_CounterType
            ScanFaxCounterList_ScanFaxCounter_Count
            TotalSizeCounterList_ArraySize
            TotalSizeCounterList_TotalSizeCounter_SizeCode
            TotalSizeCounterList_TotalSizeCounter_Count
        End Enum

        ''' <summary>
        ''' AuthCounter定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AUTH_COUNTER
            ''' <summary>
            ''' Only the first two members differ from TRACK_COUNTER (AuthNo and UserType here).
            ''' From 2 on, the counter lists have the same names and numbers in both enums, for
            ''' example TotalCounterList_ArraySize is 2 in each.
            ''' </summary>
            AuthNo = 0
            UserType
            TotalCounterList_ArraySize
            TotalCounterList_TotalCounter_CounterType
            TotalCounterList_TotalCounter_Count
            CopyCounterList_ArraySize
            CopyCounterList_CopyCounter_CounterType
            CopyCounterList_CopyCounter_Count
            PrintCounterList_ArraySize
            PrintCounterList_PrintCounter_CounterType
            PrintCounterList_PrintCounter_Count
            ScanFaxCounterList_ArraySize
            ScanFaxCounterList_ScanFaxCounter_CounterType
            ScanFaxCounterList_ScanFaxCounter_Count
            TotalSizeCounterList_ArraySize
            TotalSizeCounterList_TotalSizeCounter_SizeCode
            TotalSizeCounterList_TotalSizeCounter_Count
        End Enum

#Region "PROGRAM_KEY"
        ''' <summary>
        ''' The enum has 345 members, numbered 0 to 344. The JobCommonConfiguration group runs from
        ''' 4 to 43, ScanConfiguration from 44 to 94, PrintConfiguration from 95 to 275,
        ''' SendConfiguration from 276 to 310 and FaxConfiguration from 311 to 344.
        ''' </summary>
        Public Enum PROGRAM_KEY
            KeyNo = 0
            Name
            EnableScanSetting
            EnableCommunicationSetting
            JobCommonConfiguration_JobInfo_JobType
            JobCommonConfiguration_JobInfo_JobName
            JobCommonConfiguration_JobInfo_BoxID
            JobCommonConfiguration_JobInfo_BoxAttribute_Category
            JobCommonConfiguration_JobInfo_BoxAttribute_Type
            JobCommonConfiguration_JobInfo_BoxAttribute_Attribute
            JobCommonConfiguration_JobInfo_Password
            ''' <summary>
            ''' The box job list has ArraySize 11 and one value member, BoxJobID, at 12.
            ''' </summary>
            JobCommonConfiguration_JobInfo_BoxJobIDList_ArraySize
            JobCommonConfiguration_JobInfo_BoxJobIDList_BoxJobID
            JobCommonConfiguration_JobInfo_ProofPrint
            JobCommonConfiguration_JobInfo_TrackInfo_TrackName
            JobCommonConfiguration_JobInfo_TrackInfo_TrackPassword
            JobCommonConfiguration_JobInfo_LockJobInfo_LockJobID
            JobCommonConfiguration_JobInfo_LockJobInfo_LockPassword
            JobCommonConfiguration_ColorInfo_AutoInfo
            JobCommonConfiguration_ColorInfo_Mode
            JobCommonConfiguration_ColorInfo_BiColor
            JobCommonConfiguration_ColorInfo_GlossMode
            JobCommonConfiguration_ColorInfo_TextLevel
            JobCommonConfiguration_ColorInfo_MonoColor_Mode
            JobCommonConfiguration_ColorInfo_MonoColor_Color
            JobCommonConfiguration_ColorInfo_BaseColor_Enable
            JobCommonConfiguration_ColorInfo_BaseColor_Color
            JobCommonConfiguration_ImageAdjust_AutoExpo
            JobCommonConfiguration_ImageAdjust_Brightness
            JobCommonConfiguration_ImageAdjust_Contrast
            JobCommonConfiguration_ImageAdjust_Saturation
            JobCommonConfiguration_ImageAdjust_Red
            JobCommonConfiguration_ImageAdjust_Green
            JobCommonConfiguration_ImageAdjust_Blue
            JobCommonConfiguration_ImageAdjust_Hue
            JobCommonConfiguration_ImageAdjust_Density
            JobCommonConfiguration_ImageAdjust_MonochromeDensity
            JobCommonConfiguration_ImageAdjust_BackGroundDensity
            JobCommonConfiguration_ImageAdjust_Sharpness
            JobCommonConfiguration_ImageAdjust_Balance_Yellow
            JobCommonConfiguration_ImageAdjust_Balance_Magenta
            JobCommonConfiguration_ImageAdjust_Balance_Cyan
            JobCommonConfiguration_ImageAdjust_Balance_Black
            JobCommonConfiguration_ImageAdjust_CreateMode
            ''' <summary>
            ''' ScanConfiguration_DuplexMode is 44, the first scan member. Smime_Signature closes
            ''' the scan group at 94.
            ''' </summary>
            ScanConfiguration_DuplexMode
            ScanConfiguration_CoverAndDuplex
            ScanConfiguration_DividedReading
            ScanConfiguration_TwoUp
            ScanConfiguration_Thick
            ScanConfiguration_Mirror
            ScanConfiguration_NegPosReverse
            ScanConfiguration_NoImageAreaErase
            ScanConfiguration_FullRangeImage
            ScanConfiguration_DoneStamp
            ScanConfiguration_OriginalOrientation_Direction
            ScanConfiguration_OriginalImage_Type
            ScanConfiguration_OriginalSize_AutoInfo
            ScanConfiguration_OriginalSize_SizeCode
            ScanConfiguration_OriginalSize_Dimension_X
            ScanConfiguration_OriginalSize_Dimension_Y
            ScanConfiguration_OriginalSize_FeedDirection
            ScanConfiguration_SpecialOriginModeType
            ScanConfiguration_Resolution_Dpi_X
            ScanConfiguration_Resolution_Dpi_Y
            ScanConfiguration_Resolution_Type
            ScanConfiguration_FileFormat
            ScanConfiguration_PdfMergeType
            ScanConfiguration_EncipherPdfSetting_EncipherLevel
            ScanConfiguration_EncipherPdfSetting_OpenPassword
            ScanConfiguration_EncipherPdfSetting_AuthorizeSetting_EnableAuthority
            ScanConfiguration_EncipherPdfSetting_AuthorizeSetting_ChangeAuthorizePassword
            ScanConfiguration_EncipherPdfSetting_AuthorizeSetting_PermitPrintLevel
            ScanConfiguration_EncipherPdfSetting_AuthorizeSetting_PermitChangeLevel
            ScanConfiguration_EncipherPdfSetting_AuthorizeSetting_ExtractImage
            ScanConfiguration_OutputPageMode
            ScanConfiguration_PageMode
            ScanConfiguration_Zoom_AutoInfo
            ScanConfiguration_Zoom_XYZoom_X
            ScanConfiguration_Zoom_XYZoom_Y
            ScanConfiguration_OriginalErase_FrameErase
            ScanConfiguration_OriginalErase_Center
            ScanConfiguration_OriginalErase_Top
            ScanConfiguration_OriginalErase_Bottom
            ScanConfiguration_OriginalErase_Left
            ScanConfiguration_OriginalErase_Right
            ScanConfiguration_Bind_AutoInfo
            ScanConfiguration_Bind_Direction
            ScanConfiguration_Bind_Value
            ScanConfiguration_BookCopy_Enable
            ScanConfiguration_BookCopy_BookCopyType
            ScanConfiguration_BookCopy_Bind
            ScanConfiguration_CatalogShot
            ScanConfiguration_WithPrint_Enable
            ScanConfiguration_Smime_Encryption
            ScanConfiguration_Smime_Signature
            ''' <summary>
            ''' PrintConfiguration_PrintCommon_Copies is 95, the first print member. The print group
            ''' is the largest in this enum and ends at 275.
            ''' </summary>
            PrintConfiguration_PrintCommon_Copies
            PrintConfiguration_PrintCommon_PaperSource
            PrintConfiguration_PrintCommon_OutputTrayInfo_Auto
            PrintConfiguration_PrintCommon_OutputTrayInfo_OutputTrayID
            PrintConfiguration_PrintCommon_DuplexMode
            PrintConfiguration_PrintCommon_Sort_Enable
            PrintConfiguration_PrintCommon_Sort_Type
            PrintConfiguration_Finishing_Offset
            PrintConfiguration_Finishing_CrossSort
            PrintConfiguration_Finishing_OffsetBetweenJobs
            PrintConfiguration_Finishing_Face
            PrintConfiguration_Finishing_Staple_Enable
            PrintConfiguration_Finishing_Staple_Type
            PrintConfiguration_Finishing_Staple_Direction
            PrintConfiguration_Finishing_Punch_Enable
            PrintConfiguration_Finishing_Punch_Hole
            PrintConfiguration_Finishing_Punch_Direction
            PrintConfiguration_Finishing_Folding_Enable
            PrintConfiguration_Finishing_Folding_Type
            PrintConfiguration_Finishing_BindCreate_Enable
            PrintConfiguration_Finishing_BindCreate_Direction_Auto
            PrintConfiguration_Finishing_BindCreate_Direction_Direction
            PrintConfiguration_Finishing_BindCreate_Width
            PrintConfiguration_Finishing_BindCreate_ReduceShift
            PrintConfiguration_ImagePrintPositionInfo_Nup_Mode
            PrintConfiguration_ImagePrintPositionInfo_Nup_NupModeOrder
            PrintConfiguration_ImagePrintPositionInfo_BookletMode_Booklet
            PrintConfiguration_ImagePrintPositionInfo_BookletMode_BindDirection
            PrintConfiguration_ImagePrintPositionInfo_ImageTrimming_Enable
            PrintConfiguration_ImagePrintPositionInfo_ImageTrimming_Mode
            PrintConfiguration_ImagePrintPositionInfo_Repeat_Enable
            PrintConfiguration_ImagePrintPositionInfo_Repeat_FullPaperSize
            PrintConfiguration_ImagePrintPositionInfo_Repeat_FixedRepeat
            PrintConfiguration_ImagePrintPositionInfo_Repeat_Width
            PrintConfiguration_ImagePrintPositionInfo_Repeat_Space
            PrintConfiguration_PageEditInfo_OhpInterleaving_Enable
            PrintConfiguration_PageEditInfo_OhpInterleaving_OhpInterleavingImage
            PrintConfiguration_PageEditInfo_OhpInterleaving_PaperSource
            PrintConfiguration_PageEditInfo_InterSheet_Enable
            PrintConfiguration_PageEditInfo_InterSheet_FrontCover_Enable
            PrintConfiguration_PageEditInfo_InterSheet_FrontCover_Insertion
            PrintConfiguration_PageEditInfo_InterSheet_FrontCover_PaperSource
            PrintConfiguration_PageEditInfo_InterSheet_BackCover_Enable
            PrintConfiguration_PageEditInfo_InterSheet_BackCover_Insertion
            PrintConfiguration_PageEditInfo_InterSheet_BackCover_PaperSource
            PrintConfiguration_PageEditInfo_InterSheet_MiddleCover_Enable
            PrintConfiguration_PageEditInfo_InterSheet_MiddleCover_Insertion
            ''' <summary>
            ''' The middle-cover sheet list, nested inside the print settings, has ArraySize 142,
            ''' with each sheet's PaperSource at 143 and Page at 144.
            ''' </summary>
            PrintConfiguration_PageEditInfo_InterSheet_MiddleCover_SheetList_ArraySize
            PrintConfiguration_PageEditInfo_InterSheet_MiddleCover_SheetList_Sheet_PaperSource
            PrintConfiguration_PageEditInfo_InterSheet_MiddleCover_SheetList_Sheet_Page
            PrintConfiguration_PageEditInfo_Chapter_Enable
            PrintConfiguration_PageEditInfo_Chapter_Copy
            PrintConfiguration_PageEditInfo_Chapter_PaperSource
            ''' <summary>
            ''' The chapter page list has ArraySize 148 and Page 149. The insert-image page list
            ''' follows it, with ArraySize 151 and Page 152.
            ''' </summary>
            PrintConfiguration_PageEditInfo_Chapter_PageList_ArraySize
            PrintConfiguration_PageEditInfo_Chapter_PageList_Page
            PrintConfiguration_PageEditInfo_InsertImage_Enable
            PrintConfiguration_PageEditInfo_InsertImage_InsertImagePageList_ArraySize
            PrintConfiguration_PageEditInfo_InsertImage_InsertImagePageList_Page
            PrintConfiguration_TextPrintInfo_Stamp_Enable
            PrintConfiguration_TextPrintInfo_Stamp_Only1stPage
            PrintConfiguration_TextPrintInfo_Stamp_TypeSelect
            PrintConfiguration_TextPrintInfo_Stamp_Type
            PrintConfiguration_TextPrintInfo_Stamp_DownloadFileID
            PrintConfiguration_TextPrintInfo_Stamp_Position
            PrintConfiguration_TextPrintInfo_Stamp_PositionAdjust_Horizontal_Enable
            PrintConfiguration_TextPrintInfo_Stamp_PositionAdjust_Horizontal_Direction
            PrintConfiguration_TextPrintInfo_Stamp_PositionAdjust_Horizontal_Value
            PrintConfiguration_TextPrintInfo_Stamp_PositionAdjust_Vertical_Enable
            PrintConfiguration_TextPrintInfo_Stamp_PositionAdjust_Vertical_Direction
            PrintConfiguration_TextPrintInfo_Stamp_PositionAdjust_Vertical_Value
            PrintConfiguration_TextPrintInfo_Stamp_CharacterSize
            PrintConfiguration_TextPrintInfo_Stamp_Color
            PrintConfiguration_TextPrintInfo_Numbering_Enable
            PrintConfiguration_TextPrintInfo_Numbering_Only1stPage
            PrintConfiguration_TextPrintInfo_Numbering_StartDocument
            PrintConfiguration_TextPrintInfo_Numbering_Type
            PrintConfiguration_TextPrintInfo_Numbering_Density
            PrintConfiguration_TextPrintInfo_Numbering_Color
            PrintConfiguration_TextPrintInfo_DateStamp_Enable
            PrintConfiguration_TextPrintInfo_DateStamp_Only1stPage
            PrintConfiguration_TextPrintInfo_DateStamp_DateType
            PrintConfiguration_TextPrintInfo_DateStamp_TimeType
            PrintConfiguration_TextPrintInfo_DateStamp_CharacterSize
            PrintConfiguration_TextPrintInfo_DateStamp_CharacterPoint
            PrintConfiguration_TextPrintInfo_DateStamp_CharacterType
            PrintConfiguration_TextPrintInfo_DateStamp_Position
            PrintConfiguration_TextPrintInfo_DateStamp_PositionAdjust_Horizontal_Enable
            PrintConfiguration_TextPrintInfo_DateStamp_PositionAdjust_Horizontal_Direction
            PrintConfiguration_TextPrintInfo_DateStamp_PositionAdjust_Horizontal_Value
            PrintConfiguration_TextPrintInfo_DateStamp_PositionAdjust_Vertical_Enable
            PrintConfiguration_TextPrintInfo_DateStamp_PositionAdjust_Vertical_Direction
            PrintConfiguration_TextPrintInfo_DateStamp_PositionAdjust_Vertical_Value
            PrintConfiguration_TextPrintInfo_DateStamp_Color
            PrintConfiguration_TextPrintInfo_PageStamp_Enable
            PrintConfiguration_TextPrintInfo_PageStamp_Type
            PrintConfiguration_TextPrintInfo_PageStamp_StartPage
            PrintConfiguration_TextPrintInfo_PageStamp_StartChapter
            PrintConfiguration_TextPrintInfo_PageStamp_Position
            PrintConfiguration_TextPrintInfo_PageStamp_PositionAdjust_Horizontal_Enable
            PrintConfiguration_TextPrintInfo_PageStamp_PositionAdjust_Horizontal_Direction
            PrintConfiguration_TextPrintInfo_PageStamp_PositionAdjust_Horizontal_Value
            PrintConfiguration_TextPrintInfo_PageStamp_PositionAdjust_Vertical_Enable
            PrintConfiguration_TextPrintInfo_PageStamp_PositionAdjust_Vertical_Direction
            PrintConfiguration_TextPrintInfo_PageStamp_PositionAdjust_Vertical_Value
            PrintConfiguration_TextPrintInfo_PageStamp_StampCover
            PrintConfiguration_TextPrintInfo_PageStamp_StampCopyInsert
            PrintConfiguration_TextPrintInfo_PageStamp_StampBlankPageInsert
            PrintConfiguration_TextPrintInfo_PageStamp_Color
            PrintConfiguration_TextPrintInfo_PageStamp_CharacterPoint
            PrintConfiguration_TextPrintInfo_PageStamp_CharacterType
            PrintConfiguration_TextPrintInfo_Watermark_Enable
            PrintConfiguration_TextPrintInfo_Watermark_Type
            PrintConfiguration_TextPrintInfo_Watermark_Density
            PrintConfiguration_TextPrintInfo_Watermark_PositionAdjust_Horizontal_Enable
            PrintConfiguration_TextPrintInfo_Watermark_PositionAdjust_Horizontal_Direction
            PrintConfiguration_TextPrintInfo_Watermark_PositionAdjust_Horizontal_Value
            PrintConfiguration_TextPrintInfo_Watermark_PositionAdjust_Vertical_Enable
            PrintConfiguration_TextPrintInfo_Watermark_PositionAdjust_Vertical_Direction
            PrintConfiguration_TextPrintInfo_Watermark_PositionAdjust_Vertical_Value
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_HidePrinting
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_FixationString_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_FixationString_FixedID
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_UserString_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_UserString_DownloadFileID
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_DateTime_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_DateTime_DateType
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_DateTime_TimeType
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_SerialNumber_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_DistributionNumber_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_DistributionNumber_FormNumber
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_DistributionNumber_StartNumber
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_JobNumber_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_ContentsID_Enable
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_Color
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_Density
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_Angle
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_Style
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_TintBlock_Effect
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_TintBlock_TintBlckPriority
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_TintBlock_Pattern
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_TintBlock_Contrast
            PrintConfiguration_TextPrintInfo_TintBlockWatermark_Watermark_WatermarkPriority
            PrintConfiguration_TextPrintInfo_Overlay_Enable
            PrintConfiguration_TextPrintInfo_Overlay_OverlayID
            PrintConfiguration_TextPrintInfo_Overlay_Only1stPage
            PrintConfiguration_TextPrintInfo_Overlay_Color
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_HeaderFooterID
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Only1stPage
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Color
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_CharacterSize
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_DistributionNumberInf_NumberString
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_DistributionNumberInf_FormNumber
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_DistributionNumberInf_StartNumber
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_DateTimeInf_DateType
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_DateTimeInf_TimeType
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Header_CharacterString
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Header_DistributionNumber_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Header_DateTime_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Header_UserTrackName_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Header_SerialNumber_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Header_JobNumber_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Footer_CharacterString
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Footer_DistributionNumber_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Footer_DateTime_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Footer_UserTrackName_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Footer_SerialNumber_Enable
            PrintConfiguration_TextPrintInfo_HeaderFooterStamp_Footer_JobNumber_Enable
            PrintConfiguration_ImageAdjustInfo_Front_Horizontal
            PrintConfiguration_ImageAdjustInfo_Front_Vertical
            PrintConfiguration_ImageAdjustInfo_Back_Horizontal
            PrintConfiguration_ImageAdjustInfo_Back_Vertical
            PrintConfiguration_ImageAdjustInfo_Interval
            PrintConfiguration_ImageAdjustInfo_Centering
            PrintConfiguration_PaperConfiguration_A4WithLetter_Enable
            PrintConfiguration_PaperConfiguration_A4WithLetter_Type
            PrintConfiguration_PaperConfiguration_PrintPaperInfo_Type
            PrintConfiguration_PaperConfiguration_PrintPaperInfo_Color
            PrintConfiguration_PaperConfiguration_PrintPaperInfo_Feed2ndSidedPaper
            PrintConfiguration_PaperConfiguration_PrintPaperInfo_WidePaperImagePosition
            ''' <summary>
            ''' SendConfiguration_SendGroup is 276. From here through IfaxMode_ToInfo (298), each
            ''' member is ABBR's same-named member plus 272.
            ''' </summary>
            SendConfiguration_SendGroup
            SendConfiguration_NotificationMode_Notification
            SendConfiguration_NotificationMode_EmailMode_ToInfo
            SendConfiguration_EmailInfo_SubjectNo
            SendConfiguration_EmailInfo_ContentsNo
            SendConfiguration_AddressInfo_SendMode
            SendConfiguration_AddressInfo_EmailMode_ToInfo
            SendConfiguration_AddressInfo_FtpServerMode_User
            SendConfiguration_AddressInfo_FtpServerMode_Password
            SendConfiguration_AddressInfo_FtpServerMode_Folder
            SendConfiguration_AddressInfo_FtpServerMode_Address
            SendConfiguration_AddressInfo_FtpServerMode_PortNo
            SendConfiguration_AddressInfo_FtpServerMode_Proxy
            SendConfiguration_AddressInfo_FtpServerMode_Anonymous
            SendConfiguration_AddressInfo_FtpServerMode_Passive
            SendConfiguration_AddressInfo_SmbMode_Host
            SendConfiguration_AddressInfo_SmbMode_User
            SendConfiguration_AddressInfo_SmbMode_Password
            SendConfiguration_AddressInfo_SmbMode_Folder
            SendConfiguration_AddressInfo_BoxMode_Name
            SendConfiguration_AddressInfo_BoxMode_BoxID
            SendConfiguration_AddressInfo_FaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IfaxMode_ToInfo
            ''' <summary>
            ''' AbbrNo (299) and GroupAbbrNo (300) come before the fax and WebDav address members
            ''' here. In ABBR they come after those members, at 37 and 38.
            ''' </summary>
            SendConfiguration_AddressInfo_AbbrNo
            SendConfiguration_AddressInfo_GroupAbbrNo
            ''' <summary>
            ''' The IP-address fax and SIP fax members here are 301 to 303, and the WebDav members
            ''' are 304 to 310. Their names differ from the matching members in ABBR, and so do
            ''' their positions.
            ''' </summary>
            SendConfiguration_AddressInfo_IpAdrfax_Host
            SendConfiguration_AddressInfo_IpAdrfax_PortNo
            SendConfiguration_AddressInfo_Sipfax_TellNo
            SendConfiguration_AddressInfo_WebDavMode_User
            SendConfiguration_AddressInfo_WebDavMode_Password
            SendConfiguration_AddressInfo_WebDavMode_Folder
            SendConfiguration_AddressInfo_WebDavMode_Address
            SendConfiguration_AddressInfo_WebDavMode_PortNo
            SendConfiguration_AddressInfo_WebDavMode_Proxy
            SendConfiguration_AddressInfo_WebDavMode_Ssl
            ''' <summary>
            ''' FaxConfiguration_FaxCommonMode_FaxCapability is 311. The 34 fax members match ABBR's
            ''' fax block in name and order, so each one is its ABBR twin plus 272.
            ''' </summary>
            FaxConfiguration_FaxCommonMode_FaxCapability
            FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
            FaxConfiguration_FaxCommonMode_CommLine_Line
            FaxConfiguration_FaxCommonMode_Overseas
            FaxConfiguration_FaxCommonMode_Ecm
            FaxConfiguration_FaxCommonMode_V34Modem
            FaxConfiguration_FaxCommonMode_InOutSide_Enable
            FaxConfiguration_FaxCommonMode_InOutSide_Side
            FaxConfiguration_FaxCommonMode_NumberOfOriginal
            FaxConfiguration_FaxCommonMode_Check
            FaxConfiguration_FaxSendMode_QuickSend
            FaxConfiguration_FaxSendMode_PasswordSend
            FaxConfiguration_FaxSendMode_PollingSend
            FaxConfiguration_FaxSendMode_FCode
            FaxConfiguration_FaxSendMode_IdSend
            FaxConfiguration_FaxSendMode_Timer_Enable
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Hour
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Minute
            FaxConfiguration_FaxSendMode_TxSUB
            FaxConfiguration_FaxSendMode_TxPWD
            FaxConfiguration_FaxSendMode_TxSEP
            FaxConfiguration_IfaxMode_Capability_IfaxCapability
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthB4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA3
            FaxConfiguration_IfaxMode_Capability_Compression_Mh
            FaxConfiguration_IfaxMode_Capability_Compression_Mr
            FaxConfiguration_IfaxMode_Capability_Compression_Mmr
            ''' <summary>
            ''' FaxConfiguration_IfaxMode_Capability_Compression_Jbig is 344, the last member. A new
            ''' member appended after it would be 345 and would leave all existing numbers
            ''' unchanged.
            ''' </summary>
            FaxConfiguration_IfaxMode_Capability_Compression_Jbig

        End Enum
#End Region

    End Class
End Namespace
