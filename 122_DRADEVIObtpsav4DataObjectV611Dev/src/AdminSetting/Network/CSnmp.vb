' Models the SNMP service configuration. It holds on/off switches for the service, the v1/v2c and
' v3 protocol versions, community write permission and discovery, plus the security levels for the
' read-only and read-write users, a UDP port, a context name, and three nested objects for
' communities, users and traps. The switch fields are strings holding "True" or "False", the text
' that the Visual Basic conversions CStr produce and CBool accept, and the XmlIgnore'd Is*
' properties convert between that text and Boolean. Copy and Equals cover all fields in the same
' order, recursing into the three nested objects through their own Copy and Equals. A new field
' must be added to the constructor, Copy and Equals together.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network


    ''' <summary>
    ''' SNMP基本設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Snmp")> _
    Public Class CSnmp


#Region "New"

        ''' <summary>
        ''' interface基本
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' myEnable
            ' 動作状態
            myEnable = False


            ' myEnableSnmpV1V2
            ' SNMP V1/V2c 
            myEnableSnmpV1V2 = False


            ' myEnableSnmpV3
            ' SNMP V3 
            myEnableSnmpV3 = False


            ' myWriteCommunityPermission
            ' コミュニティの書込み許可 
            myWriteCommunityPermission = True


            ' myEnableDiscoveryUser
            ' 探索ユーザを許可
            myEnableDiscoveryUser = False

            ' myReadUserSecurityLevel
            ' 参照ユーザー
            myReadUserSecurityLevel = ReadUserSecurityLevel_None


            ' myWriteUserSecurityLevel
            ' 設定変更・参照ユーザー
            myWriteUserSecurityLevel = WriteUserSecurityLevel_None


            ' mySnmpv3AuthType
            ' 認証設定時書き込みパスワードタイプ (将来用)
            mySnmpv3AuthType = ""


            ' mySnmpv3Encryption
            ' 暗号化設定時書き込みパスワードタイプ (将来用)
            mySnmpv3Encryption = ""


            ' myUdpPortNo
            ' 通信ポート番号 
            myUdpPortNo = ""


            ' myContextName
            ' Contextネーム 
            myContextName = ""


            '--------------------------------------------------
            ' Communityリスト
            '--------------------------------------------------
            myCommunityList = New CCommunityList


            '--------------------------------------------------
            ' ユーザーリスト
            '--------------------------------------------------
            myUserList = New CUserList


            '--------------------------------------------------
            ' SNMPトラップ
            '--------------------------------------------------
            mySnmpTrap = New CSnmpTrap

        End Sub

#End Region


#Region "Constant"


        ''' <summary>
        ''' Size limits for the community and user lists, published as constants. This class does
        ''' not check list counts against them.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3

        ' 参照ユーザセキュリティレベル
        Public Const ReadUserSecurityLevel_None As String = "None"
        ''' <summary>
        ''' Security-level texts for the read-only user. The constructor starts the field at the
        ''' "None" text.
        ''' </summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        '設定変更・参照ユーザセキュリティレベル
        Public Const WriteUserSecurityLevel_None As String = "None"
        ''' <summary>
        ''' Same texts as the read-only levels, so both security-level fields share one vocabulary
        ''' and their values can be compared with each other.
        ''' </summary>
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        ' 認証設定時書き込みパスワードタイプ (将来用)
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        ''' <summary>
        ''' Note the underscore in "Sha_1" and the spelling "Md5". Equals is case-sensitive, so
        ''' stored values must match these texts exactly.
        ''' </summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        ' 暗号化設定時書き込みパスワードタイプ (将来用)
        Public Const Snmpv3Encryption_DES As String = "Des"
        ''' <summary>
        ''' Privacy texts for v3. The constructor leaves the field as "" rather than choosing one of
        ''' these.
        ''' </summary>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"


#End Region


#Region "Member"

        ' Interface基本設定
        Private myEnable As String
        ''' <summary>
        ''' The constructor assigns Boolean literals to these String fields, and the implicit
        ''' conversion stores them as "False" or "True", the format the Is* properties need for
        ''' CBool.
        ''' </summary>
        Private myEnableSnmpV1V2 As String
        Private myEnableSnmpV3 As String
        ''' <summary>
        ''' The only switch the constructor turns on: it assigns True, stored as "True".
        ''' </summary>
        Private myWriteCommunityPermission As String
        Private myEnableDiscoveryUser As String
        ''' <summary>
        ''' Hold one of the ReadUserSecurityLevel_ / WriteUserSecurityLevel_ texts. The setters
        ''' accept any string.
        ''' </summary>
        Private myReadUserSecurityLevel As String
        Private myWriteUserSecurityLevel As String

        ' SNMP V3 ユーザー認証設定
        Private mySnmpv3AuthType As String
        ''' <summary>
        ''' Both start as "". Empty strings compare equal in Equals, so two objects left at their
        ''' defaults match.
        ''' </summary>
        Private mySnmpv3Encryption As String

        ' 通信ポート番号
        Private myUdpPortNo As String
        ''' <summary>
        ''' The port number and context name are plain strings that start empty. No numeric or range
        ''' check is applied to the port in this class.
        ''' </summary>
        Private myContextName As String

        '####################################################################################
        '####################################################################################
        ' Communityリスト
        Private myCommunityList As CCommunityList

        ' ユーザーリスト
        Private myUserList As CUserList

        ' SNMPトラップ
        Private mySnmpTrap As CSnmpTrap
        '####################################################################################
        '####################################################################################

#End Region


#Region "Properties"


        ' 動作状態
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' SNMP V1/V2c
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property

        ' SNMP V3
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property

        ' コミュニティーの書き込み許可
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property

        ' 探索を許可
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property

        ' 参照ユーザー
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property

        ' 設定変更・参照ユーザー
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property

        ' 認証設定時書き込みパスワードタイプ (将来用)
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property

        ' 暗号化設定時書き込みパスワードタイプ (将来用)
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property


        ' 通信ポート番号 
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property

        ' Contextネーム
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property


        '####################################################################################
        '####################################################################################
        ' Communityリスト
        Public Property CommunityList() As CCommunityList
            Get
                ' Returned by reference, so callers that add or remove entries change this object
                ' directly. Use Copy to work on a separate instance.
                Return myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                myCommunityList = Value
            End Set
        End Property

        ' ユーザーリスト
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property

        ' SNMPトラップ
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property
        '####################################################################################
        '####################################################################################

#End Region


#Region "Methods"


        ''' <summary>
        ''' interface基本一式のコピー
        ''' </summary>
        ''' <returns>コピーされたinterface</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSnmp
            ' New supplies constructor defaults and then every field is overwritten, so no default
            ' survives into the copy.
            Dim objInfo As New CSnmp

            With objInfo

                .Enable = Me.Enable

                .EnableSnmpV1V2 = Me.EnableSnmpV1V2
                .EnableSnmpV3 = Me.EnableSnmpV3
                .WriteCommunityPermission = Me.WriteCommunityPermission
                .EnableDiscoveryUser = Me.EnableDiscoveryUser
                .ReadUserSecurityLevel = Me.ReadUserSecurityLevel
                .WriteUserSecurityLevel = Me.WriteUserSecurityLevel

                .Snmpv3AuthType = Me.Snmpv3AuthType
                .Snmpv3Encryption = Me.Snmpv3Encryption

                .UdpPortNo = Me.UdpPortNo
                .ContextName = Me.ContextName

                '####################################################################################
                '####################################################################################
                .CommunityList = Me.CommunityList.Copy()
                ' Like the community list, the user list and the trap settings come from their own
                ' Copy rather than sharing references. If any of the three is Nothing, this throws
                ' NullReferenceException.
                .UserList = Me.UserList.Copy()
                .SnmpTrap = Me.SnmpTrap.Copy()
                '####################################################################################
                '####################################################################################

            End With

            Return objInfo

        End Function


        ''' <summary>
        ''' ２つのinterfaceパラメーターの一致
        ''' </summary>
        ''' <param name="objInfo">比べるCSnmp</param>
        ''' <returns>TRUE=一致、FALSE=不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean


            ' Returns False at the first differing field, using case-sensitive String.Equals.
            ' objInfo and every string field on this side must be non-Nothing. For example, a copy
            ' whose UdpPortNo is "161", compared with an original holding "", returns False at the
            ' port check without reaching the lists.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False

                If Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then Return False
                If Me.EnableSnmpV3.Equals(.EnableSnmpV3) = False Then Return False
                If Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then Return False
                If Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then Return False

                If Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then Return False
                If Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then Return False

                If Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then Return False
                If Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then Return False


                If Me.UdpPortNo.Equals(.UdpPortNo) = False Then Return False
                If Me.ContextName.Equals(.ContextName) = False Then Return False

                '####################################################################################
                '####################################################################################
                If Me.CommunityList.Equals(.CommunityList) = False Then Return False
                ' Delegates to CUserList.Equals, which compares users position by position, so the
                ' same users in a different order are unequal.
                If Me.UserList.Equals(.UserList) = False Then Return False
                If Me.SnmpTrap.Equals(.SnmpTrap) = False Then Return False
                '####################################################################################
                '####################################################################################


            End With

            Return True

        End Function


#End Region


#Region "Logic"


        ' 動作状態 ---
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text: "True" or "False" in any letter case, or numeric
                ' text where "0" is False and other numbers are True. Text such as "On" throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True", so whatever the setter writes is read back unchanged by
                ' the getter.
                myEnable = CStr(Value)
            End Set
        End Property

        ' SNMP V1/V2c ---
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' Same CBool/CStr conversion as IsEnable, applied to the v1/v2c switch.
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property

        ' SNMP V3 ---
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                ' Same conversion for the v3 switch.
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property


        ' コミュニティーの書き込み許可 ---
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' Same conversion for the community write permission, whose default "True" reads
                ' as True here.
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property

        ' ユーザーの探索
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' Same conversion for the discovery switch.
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property


#End Region

    End Class


End Namespace
