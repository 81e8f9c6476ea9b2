' Defines XML-serializable records for the network part of a device's admin settings: S/MIME key
' data, S/MIME options, SNMP, SSDP, SSL certificate request data, TCP/IP and TCP sockets. Each
' class keeps its settings in private fields behind public read/write properties. The fields are
' strings or nested setting objects, and XmlSerializer writes and reads the properties under the
' XmlType names given. Copy builds a fresh instance member by member, taking nested objects
' through their own Copy. The typed Equals overload compares the same members in order and returns
' at the first mismatch. Where a class has Boolean Is... properties, they are marked XmlIgnore and
' translate to and from the stored text, but the spelling differs between classes (On/Off versus
' True/False), so the raw strings and the wrappers must follow the class's own convention.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
#Region " CSMime (SMIMEキー情報:DeviceSettingより流用) "
    ''' <summary>
    ''' XmlSerializer puts this type in the given XML namespace but keeps the class name CSMime as
    ''' its type name, unlike the classes below that rename themselves through TypeName.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminSetting.Network")> _
    Public Class CSMime
        ' SMIMEキー情報
        Private myAddressType As String = ""    ' アドレステーブル種別
        ''' <summary>
        ''' All four fields start as empty strings, so a new instance can be copied and compared
        ''' without null checks; if a caller assigns Nothing through a setter, Equals throws on that
        ''' member when it is on this side.
        ''' </summary>
        Private myAddressNo As String = ""      ' アドレス番号
        ''' <summary>
        ''' The size is kept as text like the other members; nothing in the class parses it or
        ''' relates it to the length of CertData.
        ''' </summary>
        Private myCertSize As String = ""       ' 証明書サイズ
        Private myCertData As String = ""       ' 証明書本文
        ' アドレステーブル種別[Read/Write]
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property
        ' アドレス番号[Read/Write]
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property
        ' 証明書サイズ[Read/Write]
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property
        ' 証明書本文[Read/Write]
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns a new CSMime holding the same four strings; since .NET strings are immutable,
        ''' sharing the references keeps the copy unaffected by later property sets on the source.
        ''' </summary>
        Public Function Copy() As CSMime
            Dim objNew As New CSMime()
            With objNew
                .AddressType = AddressType
                .AddressNo = AddressNo
                .CertSize = CertSize
                .CertData = CertData
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' Compares member by member with String.Equals, which is ordinal and case-sensitive, so
        ''' "01" and "1" or "on" and "On" count as different. objInfo must not be Nothing, because
        ''' the With block reads its members directly. This overload is chosen only when the
        ''' argument is typed CSMime; an argument typed Object resolves to the inherited reference
        ''' Equals instead.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSMime) As Boolean
            With objInfo
                ' String.Equals with a Nothing argument returns False, so a Nothing member on the
                ' other side makes the objects unequal rather than throwing.
                If (AddressType.Equals(.AddressType) = False) Then Return False
                If (AddressNo.Equals(.AddressNo) = False) Then Return False
                If (CertSize.Equals(.CertSize) = False) Then Return False
                If (CertData.Equals(.CertData) = False) Then Return False
            End With
            ' Reached only when the address type, address number, certificate size and certificate
            ' text all matched.
            Return True
        End Function
    End Class
#End Region

#Region " CSmimeSetting(S/MIME設定) "
    ''' <summary>
    ''' S/MIME設定
    ''' </summary>
    <XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting
#Region " プロパティ "
        ''' <summary>
        ''' The string flags in this class use "On"/"Off". The Is... wrappers below write only those
        ''' two words, but they treat any text other than exactly "Off" as on.
        ''' </summary>
        Private myCondition As String = "Off"           ' 動作条件
        Private myEnable As String = "Off"              ' SMIME機能[Off, On]
        ''' <summary>
        ''' The defaults come from the class's own constants, so a new instance serializes Signature
        ''' as NotSign and Encryption as 3DES.
        ''' </summary>
        Private mySignature As String = Signature_NotSign     ' デジタル署名
        Private myEncryption As String = Encryption_3DES      ' 暗号化
        Private myUntrustedMail As String = "Off"       ' 信頼できないメールの受信
        Private myAutomaticObtain As String = "Off"     ' 自動取得
        Private myPrintInfomation As String = "Off"     ' セキュリティ情報の印字
        ''' <summary>
        ''' This member is created with the instance because Copy and Equals call into it. Replacing
        ''' it with Nothing through the setter makes both of them throw NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength ' 検証強度
        '------------------------------------------------------------------------------------
        ' デジタル署名
        '------------------------------------------------------------------------------------
        Public Const Signature_NotSign As String = "NotSign"                    ' デジタル署名しない
        ''' <summary>
        ''' The Signature_ constants are the values the Signature property is meant to hold; the
        ''' setter itself stores whatever string it receives.
        ''' </summary>
        Public Const Signature_Sign As String = "Sign"                          ' デジタル署名する
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"  ' 送信時に選択する
        '------------------------------------------------------------------------------------
        ' 暗号化
        '------------------------------------------------------------------------------------
        Public Const Encryption_RC2_40 As String = "RC2_40"
        ''' <summary>
        ''' The Encryption_ constants name the cipher choices. The setter does not check membership,
        ''' and XmlSerializer does not write constants, so only the chosen value appears in the XML.
        ''' </summary>
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"
        ' 動作条件[Read/Write]
        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property
        ' SMIME機能[Read/Write]
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ' デジタル署名[Read/Write]
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property
        ' 暗号化[Read/Write]
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property
        ' 信頼できないメールの受信[Read/Write]
        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property
        ' 自動取得[Read/Write]
        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property
        ' セキュリティ情報の印字[Read/Write]
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property
        ' 検証強度[Read/Write]
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
#End Region

#Region " 関数 "
        ''' <summary>
        ''' XmlSerializer creates the object through this parameterless constructor and then fills
        ''' it through the public setters, so the field defaults apply to any element the XML omits.
        ''' </summary>
        Public Sub New()
        End Sub
        ' データコピー(コピーしたデータを返す)
        Public Function Copy() As CSmimeSetting
            ' The seven strings are assigned by reference, which is enough because strings are
            ' immutable. VerificationStrength is the only member taken through its own Copy, so
            ' the new object does not hold the source's instance.
            Dim objNew As New CSmimeSetting()
            With objNew
                .Condition = Condition
                .Enable = Enable
                .Signature = Signature
                .Encryption = Encryption
                .UntrustedMail = UntrustedMail
                .AutomaticObtain = AutomaticObtain
                .PrintInfomation = PrintInfomation
                ' Throws NullReferenceException if VerificationStrength was set to Nothing on the
                ' source.
                .VerificationStrength = VerificationStrength.Copy
            End With
            Return (objNew)
        End Function
        ' 比較
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            ' Checks the seven strings ordinally in declaration order, then defers to the nested
            ' object's Equals for verification strength; objInfo must not be Nothing.
            With objInfo
                ' 動作条件
                If Condition.Equals(.Condition) = False Then Return False
                ' SMIME機能
                If Enable.Equals(.Enable) = False Then Return False
                ' デジタル署名
                If Signature.Equals(.Signature) = False Then Return False
                ' 暗号化
                If Encryption.Equals(.Encryption) = False Then Return False
                ' 信頼できないメールの受信
                If UntrustedMail.Equals(.UntrustedMail) = False Then Return False
                ' 自動取得
                If AutomaticObtain.Equals(.AutomaticObtain) = False Then Return False
                ' セキュリティ情報の印字
                If PrintInfomation.Equals(.PrintInfomation) = False Then Return False
                ' 検証強度[Read/Write]
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
            End With
            ' True only after all eight members, including the nested verification strength,
            ' matched.
            Return True
        End Function

        ''' <summary>
        ''' 動作条件
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Only the exact text "Off" reads as False. "On", an empty string, or "off" in
                ' lower case all read as True; for example, Condition = "" gives IsCondition =
                ' True.
                If myCondition = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off". A prior value such as "" becomes "Off" after
                ' IsCondition = False, and Equals then reports a difference against a copy taken
                ' before the set.
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property
        ' OK/NG(SMIME)
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Uses the same rule as IsCondition: anything except exactly "Off", including the
                ' empty string, makes the feature read as enabled.
                If myEnable = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property
        ' OK/NG[信頼できないメールの受信]
        <XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                ' The same Off-only test applies here; for example, UntrustedMail = "False" reads
                ' as True because it is not the word "Off".
                If myUntrustedMail = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property
        ' OK/NG[自動取得]
        <XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                ' Follows the same On/Off convention as the other wrappers in this class, so
                ' AutomaticObtain must hold "Off" exactly for this to return False.
                If myAutomaticObtain = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        ' OK/NG[セキュリティ情報の印字]
        <XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' Follows the same convention once more; the setter's output is always one of the
                ' two words the getter distinguishes.
                If myPrintInfomation = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property
#End Region

    End Class
#End Region

#Region " CSnmp(SNMP設定) "
    ''' <summary>
    ''' CSnmp(SNMP設定)
    ''' </summary>
    <XmlType(TypeName:="Snmp")> _
    Public Class CSnmp

#Region " Const "
        ''' <summary>
        ''' These are list size limits exposed as public constants; XmlSerializer skips constants,
        ''' so they never appear in the serialized XML.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2 ' リスト最大数
        Public Const UserList_Max As Integer = 3    ' リスト最大数

        ' 読み取りコミュニティ(SNMPv3)[Read/Write]
        Public Const ReadUserSecurityLevel_None As String = "None"  ' セキュリティレベルなし
        ''' <summary>
        ''' The read-level and write-level constants share the same three strings, so a value taken
        ''' from either set is equally valid for both properties.
        ''' </summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword" ' 認証機能・パスワードあり
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword" ' 認証機能・パスワード解読機能あり

        ' 書込みコミュニティ(SNMPv3)[Read/Write]
        Public Const WriteUserSecurityLevel_None As String = "None"  ' セキュリティレベルなし
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword" ' 認証機能・パスワードあり
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword" ' 認証機能・パスワード解読機能あり
        ' SNMPV3認証方式[Read/Write]
        Public Const Snmpv3AuthType_MD5 As String = "Md5"  ' MD5
        ''' <summary>
        ''' These are the auth type spellings the class defines, such as "Sha_1"; the Snmpv3AuthType
        ''' setter stores any text it is given.
        ''' </summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"  ' SHA1

        ' SNMPV3暗号化方法[Read/Write]
        Public Const Snmpv3Encryption_DES As String = "Des"  ' DES
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128" ' Aes128
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' The flags in this class hold "True"/"False" text, unlike the On/Off flags of
        ''' CSmimeSetting. The Is... properties below convert with CBool and CStr, and CStr produces
        ''' exactly "True" or "False".
        ''' </summary>
        Private myEnable As String = "False"       ' SNMP機能[Read/Write]
        Private myEnableSnmpV1V2 As String = "False" ' SNMPvl/v2機能[Read/Write]
        Private myEnableSnmpV3 As String = "False" ' SNMPv3機能[Read/Write]
        ' SNMPV1[Read/Write]
        Private myEnableSnmpV1 As String = "False" ' SNMPv1機能[Read/Write]
        ''' <summary>
        ''' WriteCommunityPermission is the only flag that defaults to "True", so on a new instance
        ''' IsWriteCommunityPermission reads True while the other Is... flags read False.
        ''' </summary>
        Private myWriteCommunityPermission As String = "True" ' Writeコミュニティ許可[Read/Write]
        Private myEnableDiscoveryUser As String = "False"  ' Discoveryコミュニティ許可[Read/Write]
        ' SNMPV3[Read/Write]
        Private myReadUserSecurityLevel As String = "None" ' 読み取りコミュニティセキュリティレベル[Read/Write]
        Private myWriteUserSecurityLevel As String = "None" ' 書込みコミュニティセキュリティレベル[Read/Write]
        ''' <summary>
        ''' Auth type, encryption, UDP port and context name start empty. They hold none of the
        ''' constants above until a caller assigns one, and the port is never checked as a number
        ''' here.
        ''' </summary>
        Private mySnmpv3AuthType As String = ""    ' SNMPV3認証方式[Read/Write]
        Private mySnmpv3Encryption As String = ""  ' SNMPV3暗号化方法[Read/Write]
        Private myUdpPortNo As String = ""  ' UDPポート番号[Read/Write]
        Private myContextName As String = ""  ' コンテキスト名[Read/Write]
        ''' <summary>
        ''' The three nested objects are created with the instance because Copy and Equals call into
        ''' them; assigning Nothing to any of them makes both throw.
        ''' </summary>
        Private myCommunityList As New CCommunityList   ' コミュニティ一覧[Read/Write]
        Private myUserList As New CUserList ' ユーザーリスト[Read/Write]
        Private mySnmpTrap As New CSnmpTrap      ' SNMPトラップ設定[Read/Write]

        ' SNMP機能[Read/Write]
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ' SNMPvl/v2機能[Read/Write]
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property
        ' SNMPv3機能[Read/Write]
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        ' SNMPv1機能[Read/Write]
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property

        ' Writeコミュニティ許可[Read/Write]
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property

        ' Discoveryコミュニティ許可[Read/Write]
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property

        ' 読み取りコミュニティセキュリティレベル(SNMPv3)[Read/Write]
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property
        ' 書込みコミュニティセキュリティレベル(SNMPv3)[Read/Write]
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property
        ' SNMPV3認証方式[Read/Write]
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property
        ' SNMPV3暗号化方法[Read/Write]
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property
        ' UDPポート番号[Read/Write]
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property
        ' コンテキスト名[Read/Write]
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property

        ' コミュニティ一覧[Read/Write]
        Public Property CommunityList() As CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                myCommunityList = Value
            End Set
        End Property

        ' ユーザーリスト[Read/Write]
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property

        ' SNMPトラップ設定[Read/Write]
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property
#End Region

#Region " 関数 "
        ''' <summary>
        ''' XmlSerializer builds the object through this parameterless constructor before assigning
        ''' the properties read from the XML.
        ''' </summary>
        Public Sub New()
        End Sub
        ' データコピー(コピーしたデータを返す)
        Public Function Copy() As CSnmp
            ' The twelve string members are copied directly. The three nested objects come from
            ' their own Copy methods, so the new CSnmp does not point at the source's instances.
            Dim objNew As New CSnmp()
            With objNew
                .Enable = Enable
                .EnableSnmpV1V2 = EnableSnmpV1V2
                .EnableSnmpV3 = EnableSnmpV3
                .EnableSnmpV1 = EnableSnmpV1
                .WriteCommunityPermission = WriteCommunityPermission
                .EnableDiscoveryUser = EnableDiscoveryUser
                .ReadUserSecurityLevel = ReadUserSecurityLevel
                .WriteUserSecurityLevel = WriteUserSecurityLevel
                .Snmpv3AuthType = Snmpv3AuthType
                .Snmpv3Encryption = Snmpv3Encryption
                .UdpPortNo = UdpPortNo
                .ContextName = ContextName

                ' Each of these three calls throws NullReferenceException if the corresponding
                ' member was set to Nothing.
                .CommunityList = CommunityList.Copy()
                .UserList = UserList.Copy()
                .SnmpTrap = SnmpTrap.Copy()
            End With
            Return (objNew)
        End Function

        ' 比較
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            ' Compares the twelve strings ordinally, then delegates to the community list, the
            ' user list and the trap settings in that order; the first difference returns False.
            ' objInfo must not be Nothing.
            With objInfo
                ' SNMP機能[Read/Write]
                If Enable.Equals(.Enable) = False Then Return False
                ' SNMPvl/v2機能[Read/Write]
                If EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then Return False
                ' SNMPv3機能[Read/Write]
                If EnableSnmpV3.Equals(.EnableSnmpV3) = False Then Return False
                ' SNMPv1機能[Read/Write]
                If EnableSnmpV1.Equals(.EnableSnmpV1) = False Then Return False
                ' Writeコミュニティ許可[Read/Write]
                If WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then Return False
                ' Discoveryコミュニティ許可[Read/Write]
                If EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then Return False
                ' 読み取りコミュニティセキュリティレベル(SNMPv3)[Read/Write]
                If ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then Return False
                ' 書込みコミュニティセキュリティレベル(SNMPv3)[Read/Write]
                If WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then Return False
                ' SNMPV3認証方式[Read/Write]
                If Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then Return False
                ' SNMPV3暗号化方法[Read/Write]
                If Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then Return False
                ' UDPポート番号[Read/Write]
                If UdpPortNo.Equals(.UdpPortNo) = False Then Return False
                ' コンテキスト名[Read/Write]
                If ContextName.Equals(.ContextName) = False Then Return False
                ' コミュニティ一覧[Read/Write]
                If CommunityList.Equals(.CommunityList) = False Then Return False
                ' ユーザーリスト[Read/Write]
                If UserList.Equals(.UserList) = False Then Return False
                ' SNMPトラップ設定[Read/Write]
                If SnmpTrap.Equals(.SnmpTrap) = False Then Return False
            End With
            ' True only when every string and all three nested objects matched.
            Return True
        End Function

        ' OK/NG(SNMP機能)
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a string accepts "True"/"False" in any letter case and numeric text
                ' such as "0" (False) or "1" (True). Other text, such as "On" or an empty string,
                ' raises InvalidCastException instead of returning False.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", so after any set the
                ' field holds text that CBool reads back unchanged.
                myEnable = CStr(Value)
            End Set
        End Property
        ' OK/NG(SNMPvl/v2機能)
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' Uses the same CBool conversion, so EnableSnmpV1V2 must hold Boolean or numeric
                ' text for this getter to work.
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property
        ' OK/NG(SNMPv3機能)
        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                ' Uses the same conversion rules as IsEnable; the default "False" reads as False.
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property
        ' OK/NG(SNMPv1機能)
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get
                ' Uses the same conversion rules as IsEnable; the default "False" reads as False.
                Return CBool(myEnableSnmpV1)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1 = CStr(Value)
            End Set
        End Property
        ' OK/NG(Writeコミュニティ許可)
        <XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' Returns True on a new instance because the field defaults to "True"; the same
                ' CBool rules apply to assigned text.
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property
        ' OK/NG(Discoveryコミュニティ許可)
        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' Uses the same CBool and CStr pairing as the other SNMP flags.
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property
#End Region

    End Class
#End Region

#Region " CSsdpSetting(ユニバーサルプラグアンドプレイ設定) "
    ''' <summary>
    ''' CSsdpSetting(ユニバーサルプラグアンドプレイ設定)
    ''' </summary>
    <XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting

#Region " Const "
        ''' <summary>
        ''' These are the private On/Off spellings that IsEnableSsdp's getter and setter share.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' Starts empty rather than "Off". A new instance therefore reads as disabled, yet it does
        ''' not Equal an instance whose IsEnableSsdp was set to False, because "" and "Off" differ.
        ''' </summary>
        Private myEnableSsdp As String = ""     ' 使用するかどうか[Read/Write]
        ''' <summary>
        ''' The TTL is kept as text with a default of "1"; no numeric range is checked in this
        ''' class.
        ''' </summary>
        Private myMulticastTtlValue As String = "1"     ' マルチキャストパケットTTLin[Read/Write]

        ' 使用するかどうか[Read/Write]
        Public Property EnableSsdp() As String
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal Value As String)
                myEnableSsdp = Value
            End Set
        End Property
        ' マルチキャストパケットTTLin[Read/Write]
        Public Property MulticastTtlValue() As String
            Get
                Return myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                myMulticastTtlValue = Value
            End Set
        End Property
#End Region

#Region " 関数 "
        Public Sub New()
        End Sub

        ' データコピー(コピーしたデータを返す)
        Public Function Copy() As CSsdpSetting
            ' Both members are strings, so assigning the references is a full copy.
            Dim objNew As New CSsdpSetting()
            With objNew
                .EnableSsdp = EnableSsdp
                .MulticastTtlValue = MulticastTtlValue
            End With
            Return (objNew)
        End Function

        ' 比較
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            ' The two strings are compared ordinally; objInfo must not be Nothing.
            With objInfo
                ' 使用するかどうか[Read/Write]
                If EnableSsdp.Equals(.EnableSsdp) = False Then Return False
                ' マルチキャストパケットTTLin[Read/Write]
                If MulticastTtlValue.Equals(.MulticastTtlValue) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 使用する(Boolean)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Nothing or an empty string returns False before the comparison, so the Equals
                ' call below never runs on Nothing.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then Return False
                ' Only the exact, case-sensitive text "On" is True, so "on" or "True" read as
                ' False. This is the reverse of CSmimeSetting, where only "Off" is False.
                If myEnableSsdp.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so once the setter has run the field is never empty
                ' again.
                If Value = True Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
#End Region

#Region " CSsl(SSL設定) "
    ''' <summary>
    ''' XmlSerializer puts this type in the given namespace and keeps the class name CSsl as its XML
    ''' type name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminSetting.Network")> _
    Public Class CSsl
        ''' <summary>
        ''' Enable defaults to "True"/"False" style text, but this class has no Boolean wrapper, so
        ''' callers read and write the string themselves.
        ''' </summary>
        Private myEnable As String = "False"        ' 使用するかどうか
        Private myOrganization As String = ""       ' 組織名/会社名
        Private myPost As String = ""       ' 部門
        Private myLocality As String = ""       ' 市町村名
        Private myState As String = ""       ' 都道府県名
        Private myCountry As String = ""       ' 国名
        ''' <summary>
        ''' The validity period is a nested object created with the instance, because Copy and
        ''' Equals both call into it.
        ''' </summary>
        Private myValidity As New CValidity   ' 電子証明書の有効期限
        Private myEncryptionStrength As String = ""       ' 暗号強度
        ''' <summary>
        ''' The comment on RequestString marks it [Read], but it has a setter, so XmlSerializer
        ''' writes and reads it like the other members.
        ''' </summary>
        Private myRequestString As String = ""       ' 証明書署名要求(CSR)
        ' 使用するかどうか[Read/Write]
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ' 組織名[Read/Write]
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        ' 部門[Read/Write]
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property
        ' 市町村名[Read/Write]
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        ' 都道府県名[Read/Write]
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        ' 国名[Read/Write]
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property
        ' 電子証明書の有効期限[Read/Write]
        Public Property Validity() As CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As CValidity)
                myValidity = Value
            End Set
        End Property
        ' 暗号強度[Read/Write]
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property
        ' 証明書署名要求(CSR)[Read]
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer builds the object through this constructor and then fills it through the
        ''' setters.
        ''' </summary>
        Public Sub New()
        End Sub
        ' データコピー(コピーしたデータを返す)
        Public Function Copy() As CSsl
            ' Copies the eight string members by reference and takes Validity through its own
            ' Copy, so the two objects do not share that instance.
            Dim objNew As New CSsl()
            With objNew
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                ' Throws NullReferenceException if Validity was set to Nothing.
                .Validity = Validity.Copy
                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString
            End With
            Return (objNew)
        End Function

        ' 比較
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            ' Checks the subject fields and strength ordinally, with Validity delegated to its own
            ' Equals. A difference in the request text alone makes the objects unequal. objInfo
            ' must not be Nothing.
            With objInfo
                ' 使用するかどうか[Read/Write]
                If Enable.Equals(.Enable) = False Then Return False
                ' 組織名/会社名[Read/Write]
                If Organization.Equals(.Organization) = False Then Return False
                ' 部門[Read/Write]
                If Post.Equals(.Post) = False Then Return False
                ' 市町村名[Read/Write]
                If Locality.Equals(.Locality) = False Then Return False
                ' 都道府県名[Read/Write]
                If State.Equals(.State) = False Then Return False
                ' 国名[Read/Write]
                If Country.Equals(.Country) = False Then Return False
                ' 電子証明書の有効期限[Read/Write]
                If Validity.Equals(.Validity) = False Then Return False
                ' 暗号強度[Read/Write]
                If EncryptionStrength.Equals(.EncryptionStrength) = False Then Return False
                ' 証明書署名要求(CSR)[Read]
                If RequestString.Equals(.RequestString) = False Then Return False
            End With
            ' Reached only when all nine members matched.
            Return True
        End Function
    End Class
#End Region

#Region " CTcpipGeneral(TCP/IP) "
    ''' <summary>
    ''' TypeName makes XmlSerializer use "TcpipGeneral" as the XML type name instead of the class
    ''' name.
    ''' </summary>
    <XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral
#Region " Const "
        ''' <summary>
        ''' The private On/Off constants are used only by Ipv6Enable and its wrapper; Enable in this
        ''' class uses "True"/"False" text instead.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' Two conventions meet in this class: Enable defaults to "False", while Ipv6Enable below
        ''' uses On/Off.
        ''' </summary>
        Private myEnable As String = "False"       ' 使用するかどうか
        Private myAddress As New CTCPAddress  ' IPv4設定
        Private myDns As New CDns          ' DNS
        ''' <summary>
        ''' Defaults to "On", so a new instance reports IsIpv6Enable = True.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On     ' IPｖ6機能[On,Off]
        Private myIpv6Address As New CIpv6Address ' IPv6設定
        ''' <summary>
        ''' The four nested objects are created with the instance; Copy and Equals call into each of
        ''' them, and setting any to Nothing makes both throw.
        ''' </summary>
        Private myIpsec As New CIpsec       ' IPSEC

        ' 使用するかどうか[Read/Write]
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' IPv4設定[Read/Write]
        Public Property Address() As CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property
        ' DNS[Read/Write]
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property
        ' IPｖ6機能[On,Off][Read/Write]
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property
        ' IPv6設定[Read/Write]
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property
        ' IPSEC[Read/Write]
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property
#End Region

#Region " 関数 "
        Public Sub New()
        End Sub
        ' データコピー(コピーしたデータを返す)
        Public Function Copy() As CTcpipGeneral
            ' Copies the two strings directly and takes the IPv4 address, DNS, IPv6 address and
            ' IPsec objects through their own Copy methods.
            Dim objNew As New CTcpipGeneral()
            With objNew
                .Enable = Enable
                .Address = Address.Copy()
                .Dns = Dns.Copy()
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy()
                .Ipsec = Ipsec.Copy()
            End With
            Return (objNew)
        End Function

        ' 比較
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            ' Compares Enable and Ipv6Enable ordinally and delegates the four nested objects to
            ' their own Equals, returning at the first difference; objInfo must not be Nothing.
            With objInfo
                ' 使用するかどうか[Read/Write]
                If Enable.Equals(.Enable) = False Then Return False
                ' IPv4設定[Read/Write]
                If Address.Equals(.Address) = False Then Return False
                ' DNS[Read/Write]
                If Dns.Equals(.Dns) = False Then Return False
                ' IPｖ6機能[On,Off][Read/Write]
                If Ipv6Enable.Equals(.Ipv6Enable) = False Then Return False
                ' IPv6設定[Read/Write]
                If Ipv6Address.Equals(.Ipv6Address) = False Then Return False
                ' IPSEC[Read/Write]
                If Ipsec.Equals(.Ipsec) = False Then Return False
            End With
            ' True only after both strings and all four nested objects matched.
            Return True
        End Function

        ' IPｖ6機能
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact text "On" is True; an empty string or "True" reads as False, the
                ' opposite leaning to CSmimeSetting's Off-only test.
                If myIpv6Enable = Ipv6Enable_On Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only one of the two private constants, so the getter reads the value back
                ' unchanged.
                If Value = True Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region
    End Class
#End Region

#Region " CTcpSocket(TCPソケット) "
    ''' <summary>
    ''' CTcpSocket(TCPソケット)
    ''' </summary>
    <XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
#Region " プロパティ "
        ''' <summary>
        ''' The three flags hold "True"/"False" text. CStr(False) on the two fields below yields the
        ''' same "False" as the literal used for Enable.
        ''' </summary>
        Private myEnable As String = "False"       ' 有効[False, True]
        ''' <summary>
        ''' Port numbers are kept as strings that start empty; nothing here parses them or checks
        ''' their range.
        ''' </summary>
        Private myPortNo As String = ""       ' ポート番号
        Private myUserSslTsl As String = CStr(False)       ' SSL/TSL使用[False, True]
        Private mySslPortNo As String = ""       ' SSL/TSLポート番号
        Private myAsciiMode As String = CStr(False)       ' ASCIIモードを使用[False, True]
        Private myAsciiModePortNo As String = ""       ' ASCIIモードのポート番号

        ' 有効[Read/Write]
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ' ポート番号[Read/Write]
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ' SSL/TSL使用[False, True][Read/Write]
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property
        ' SSL/TSLポート番号[Read/Write]
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        ' ASCIIモードを使用[False, True][Read/Write]
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property
        ' ASCIIモードのポート番号[Read/Write]
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property
#End Region

#Region " 関数 "
        ''' <summary>
        ''' XmlSerializer builds the object through this constructor before assigning the
        ''' deserialized values.
        ''' </summary>
        Public Sub New()
        End Sub
        ' データコピー(コピーしたデータを返す)
        Public Function Copy() As CTcpSocket
            ' All six members are strings, so assigning the references produces an independent
            ' copy.
            Dim objNew As New CTcpSocket()
            With objNew
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Return (objNew)
        End Function

        ' 比較
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            ' Compares the six strings ordinally in order, so "80" and "080" count as different
            ' ports; objInfo must not be Nothing.
            With objInfo
                ' 有効[Read/Write]
                If Enable.Equals(.Enable) = False Then Return False
                ' ポート番号[Read/Write]
                If PortNo.Equals(.PortNo) = False Then Return False
                ' SSL/TSL使用[False, True][Read/Write]
                If UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                ' SSL/TSLポート番号[Read/Write]
                If SslPortNo.Equals(.SslPortNo) = False Then Return False
                ' ASCIIモードを使用[False, True][Read/Write]
                If AsciiMode.Equals(.AsciiMode) = False Then Return False
                ' ASCIIモードのポート番号[Read/Write]
                If AsciiModePortNo.Equals(.AsciiModePortNo) = False Then Return False
            End With
            ' Reached only when all six strings matched.
            Return True
        End Function

        ' 有効(Boolean)
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any letter case or numeric text; an empty string
                ' or "On" raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
        ' SSL/TSL使用(Boolean)
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Uses the same CBool and CStr pairing; the default built from CStr(False) reads
                ' as False.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property
        ' ASCIIモードを使用(Boolean)
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' Uses the same CBool and CStr pairing; the ASCII mode port has no Boolean
                ' wrapper, only the three flags do.
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = CStr(Value)
            End Set
        End Property
#End Region
    End Class
#End Region

End Namespace
