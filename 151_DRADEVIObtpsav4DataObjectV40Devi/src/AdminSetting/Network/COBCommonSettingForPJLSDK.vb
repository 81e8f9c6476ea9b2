' Holds network admin settings as XML-serializable objects: SNMP, S/MIME, SSL certificate request
' fields, TCP socket, general TCP/IP, and a typed list of SNMP users. Each class keeps its values
' as strings whose defaults come from field initializers, and exposes them through String
' properties that XmlSerializer reads and writes. XmlIgnore'd Boolean properties convert those
' same backing fields for code, so the string view and the Boolean view of a setting always agree.
' Copy builds a new instance from the strings and from each child object's own Copy. Equals
' compares field by field in declaration order and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
#Region " SNMP "

    ''' <summary>
    ''' XmlType renames the serialized type to "Snmp", so the XML schema does not depend on the
    ''' class name; renaming the class is safe, but changing TypeName changes the XML that other
    ''' code expects.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Snmp")> _
    Public Class CSnmp
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3

#Region "Public Property"
        ''' <summary>
        ''' Serialized as the text "True" or "False"; IsEnable converts it for code, and the two
        ''' share one backing field.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property
        ''' <summary>
        ''' Allowed values for the security-level strings; the field initializers use the None
        ''' constant, so a new object starts at "None" for both the read and the write user.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Allowed values for Snmpv3AuthType. The backing field starts empty, so a new object
        ''' matches neither constant until one is assigned.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property
        ''' <summary>
        ''' Allowed values for Snmpv3Encryption; like the auth type, a new object starts with
        ''' neither value set.
        ''' </summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property
        Public Property CommunityList() As CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                myCommunityList = Value
            End Set
        End Property
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property
#End Region

#Region "Private Field"

        ''' <summary>
        ''' Flag fields hold the words "True"/"False", which is what CStr(Boolean) produces, so a
        ''' value written through an Is* property stays in the same format as these defaults.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEnableSnmpV1V2 As String = "False"
        Private myEnableSnmpV3 As String = "False"
        Private myEnableSnmpV1 As String = "False"
        ''' <summary>
        ''' WriteCommunityPermission is the only flag here that starts as "True"; every other SNMP
        ''' flag starts as "False".
        ''' </summary>
        Private myWriteCommunityPermission As String = "True"
        Private myEnableDiscoveryUser As String = "False"
        Private myReadUserSecurityLevel As String = ReadUserSecurityLevel_None
        Private myWriteUserSecurityLevel As String = WriteUserSecurityLevel_None
        Private mySnmpv3AuthType As String = ""
        Private mySnmpv3Encryption As String = ""
        Private myUdpPortNo As String = ""
        Private myContextName As String = ""
        ''' <summary>
        ''' Child objects are created here, so a new CSnmp never holds Nothing in them. Copy and
        ''' Equals call members on them directly, and assigning Nothing through the property makes
        ''' both methods throw.
        ''' </summary>
        Private myCommunityList As New CCommunityList
        Private myUserList As New CUserList
        Private mySnmpTrap As New CSnmpTrap

#End Region

#Region "Method"

        ''' <summary>
        ''' Produces an independent CSnmp. Strings are immutable, so sharing them is enough, while
        ''' the three child objects are duplicated through their own Copy so that editing the copy's
        ''' lists does not touch this object.
        ''' </summary>
        Public Function Copy() As CSnmp
            Dim objInfo As New CSnmp
            With objInfo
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
                ' Each child is copied through its own Copy method rather than assigned, so the
                ' new object does not share list instances with this one.
                .CommunityList = CommunityList.Copy
                .UserList = UserList.Copy
                .SnmpTrap = SnmpTrap.Copy
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Declared without Overloads, so it takes a CSnmp rather than Object. Comparison uses
        ''' String.Equals, which is ordinal and case-sensitive, so "True" and "true" count as
        ''' different. A Nothing argument makes the With block throw NullReferenceException on the
        ''' first field access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            With objInfo
                ' Checks run in declaration order and return at the first mismatch. A field set to
                ' Nothing on this object throws instead of returning False.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then
                    Return False
                End If
                If Me.EnableSnmpV3.Equals(.EnableSnmpV3) = False Then
                    Return False
                End If
                If Me.EnableSnmpV1.Equals(.EnableSnmpV1) = False Then
                    Return False
                End If
                If Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then
                    Return False
                End If
                If Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then
                    Return False
                End If
                If Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then
                    Return False
                End If
                If Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then
                    Return False
                End If
                If Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then
                    Return False
                End If
                If Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then
                    Return False
                End If
                If Me.UdpPortNo.Equals(.UdpPortNo) = False Then
                    Return False
                End If
                If Me.ContextName.Equals(.ContextName) = False Then
                    Return False
                End If
                ' Child objects are compared through their own Equals, so whatever rule those
                ' types use decides whether the whole SNMP setting matches.
                If Me.CommunityList.Equals(.CommunityList) = False Then
                    Return False
                End If
                If Me.UserList.Equals(.UserList) = False Then
                    Return False
                End If
                If Me.SnmpTrap.Equals(.SnmpTrap) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so each flag is serialized once,
        ''' through its string property.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case and also numeric text ("0" gives False,
                ' "1" gives True); any other text in the backing field raises
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True", matching the default format, so a set followed by
                ' serialization writes the same words the defaults use.
                Me.myEnable = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(Me.myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(Me.myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV3 = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get
                Return CBool(Me.myEnableSnmpV1)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV1 = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                Return CBool(Me.myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                Me.myWriteCommunityPermission = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return CBool(Me.myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property


    End Class
#End Region

#Region " SMIME "


    ''' <summary>
    ''' Its flags use "On"/"Off" words rather than "True"/"False", so the Boolean helpers below test
    ''' for "Off" instead of calling CBool.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting

#Region "Public Property"
        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Allowed Signature values; the field default is NotSign.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property
        ''' <summary>
        ''' Allowed Encryption values; the field default picks 3DES.
        ''' </summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property
        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property
        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property
#End Region

#Region "Private Field"
        ''' <summary>
        ''' Every on/off setting here starts as "Off", which the Is* getters read as False.
        ''' </summary>
        Private myCondition As String = "Off"
        Private myEnable As String = "Off"
        Private mySignature As String = Signature_NotSign
        Private myEncryption As String = Encryption_3DES
        Private myUntrustedMail As String = "Off"
        Private myAutomaticObtain As String = "Off"
        Private myPrintInfomation As String = "Off"
#End Region


#Region "Method"
        ''' <summary>
        ''' All members are strings, so this single-level copy is already independent of the source.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim objInfo As New CSmimeSetting
            With objInfo
                .Condition = Condition
                .Enable = Enable
                .Signature = Signature
                .Encryption = Encryption
                .UntrustedMail = UntrustedMail
                .AutomaticObtain = AutomaticObtain
                .PrintInfomation = PrintInfomation
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive comparison in declaration order with an early False. A Nothing
        ''' argument throws rather than returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            With objInfo
                If Me.Condition.Equals(.Condition) = False Then
                    Return False
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Signature.Equals(.Signature) = False Then
                    Return False
                End If
                If Me.Encryption.Equals(.Encryption) = False Then
                    Return False
                End If
                If Me.UntrustedMail.Equals(.UntrustedMail) = False Then
                    Return False
                End If
                If Me.AutomaticObtain.Equals(.AutomaticObtain) = False Then
                    Return False
                End If
                If Me.PrintInfomation.Equals(.PrintInfomation) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Getter and setter are not symmetric. The setter writes only "On" or "Off", but the
        ''' getter returns True for any stored value other than exactly "Off", so "Enabled" loaded
        ''' from XML reads as True.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Compares against "Off" with the VB = operator: "Off" gives False, anything else
                ' gives True.
                Return (myCondition = "Off") = False
            End Get
            Set(ByVal Value As Boolean)
                ' Normalizes the stored text to "On"/"Off", so after one assignment the field
                ' holds one of the two words no matter what XML supplied.
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsCondition: only the exact text "Off" reads as False.
                Return (myEnable = "Off") = False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                ' Same rule: any value other than "Off" reads as True.
                Return (myUntrustedMail = "Off") = False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                ' Same rule: any value other than "Off" reads as True.
                Return (myAutomaticObtain = "Off") = False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' Same rule: any value other than "Off" reads as True.
                Return (myPrintInfomation = "Off") = False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property
    End Class

#End Region

#Region " SSL "

    ''' <summary>
    ''' Unlike its neighbours, this XmlType sets only a Namespace, so the serialized type keeps its
    ''' default name, the class name, inside that XML namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.AdminSetting.Network")> _
    Public Class CSsl

#Region "Public Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property
        Public Property Validity() As CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As CValidity)
                myValidity = Value
            End Set
        End Property
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property
#End Region

#Region "Private Field"

        ''' <summary>
        ''' Only Enable is a flag, stored as "True"/"False" text with no Boolean helper. The rest
        ''' are free text and start empty.
        ''' </summary>
        Private myEnable As String = "False"
        Private myOrganization As String = ""
        Private myPost As String = ""
        Private myLocality As String = ""
        Private myState As String = ""
        Private myCountry As String = ""
        ''' <summary>
        ''' Validity is a child object created per instance, so Copy and Equals can call into it
        ''' without a null check unless a caller assigns Nothing.
        ''' </summary>
        Private myValidity As New CValidity()
        Private myEncryptionStrength As String = ""
        Private myRequestString As String = ""

#End Region

#Region "Method"

        ''' <summary>
        ''' Strings are shared as-is; Validity goes through its own Copy so the copy gets its own
        ''' instance.
        ''' </summary>
        Public Function Copy() As CSsl
            Dim objInfo As New CSsl
            With objInfo
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                ' Validity.Copy is what keeps the two objects from sharing a CValidity; assigning
                ' Validity directly would make edits visible in both.
                .Validity = Validity.Copy
                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Ordinal comparison of each field in order. Validity is compared through its own Equals,
        ''' and the first mismatch returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Organization.Equals(.Organization) = False Then
                    Return False
                End If
                If Me.Post.Equals(.Post) = False Then
                    Return False
                End If
                If Me.Locality.Equals(.Locality) = False Then
                    Return False
                End If
                If Me.State.Equals(.State) = False Then
                    Return False
                End If
                If Me.Country.Equals(.Country) = False Then
                    Return False
                End If
                If Me.Validity.Equals(.Validity) = False Then
                    Return False
                End If
                If Me.EncryptionStrength.Equals(.EncryptionStrength) = False Then
                    Return False
                End If
                If Me.RequestString.Equals(.RequestString) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

#End Region

#Region " TcpipSocket "

    ''' <summary>
    ''' XmlType renames the type to "TcpSocket" in XML; the flags use the "True"/"False" words that
    ''' CBool and CStr handle.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

#Region "Public Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property
#End Region

#Region "Private Field"

        Private myEnable As String = "False"
        Private myPortNo As String = ""
        ''' <summary>
        ''' CStr(False) evaluates to "False", the same text as the literal default used for
        ''' myEnable.
        ''' </summary>
        Private myUserSslTsl As String = CStr(False)
        Private mySslPortNo As String = ""
        Private myAsciiMode As String = CStr(False)
        Private myAsciiModePortNo As String = ""

#End Region

#Region "Method"

        ''' <summary>
        ''' All members are strings, so the new object shares no mutable state with this one.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            Dim objInfo As New CTcpSocket
            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Compares all six strings ordinally, in declaration order, returning False at the first
        ''' difference. A Nothing argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then
                    Return False
                End If
                If Me.SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If
                If Me.AsciiMode.Equals(.AsciiMode) = False Then
                    Return False
                End If
                If Me.AsciiModePortNo.Equals(.AsciiModePortNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' As in CSnmp, CBool throws InvalidCastException if the stored text is neither a Boolean
        ''' word nor numeric.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Reads and writes the same field as UserSslTsl, so toggling this changes the serialized
        ''' value directly.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(Me.myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                Me.myUserSslTsl = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' AsciiMode uses the same "True"/"False" format; AsciiModePortNo is left to callers and is
        ''' not tied to this flag here.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CBool(Me.myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAsciiMode = CStr(Value)
            End Set
        End Property

    End Class

#End Region

#Region " TcpipGeneral "

    ''' <summary>
    ''' Mixes a "True"/"False" flag (Enable) with an "On"/"Off" flag (Ipv6Enable), and owns four
    ''' child objects created per instance.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region "Const"
        ''' <summary>
        ''' Private, so callers outside the class only learn these words through the Ipv6Enable
        ''' string or the IsIpv6Enable Boolean.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

#Region "Public Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Address() As CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property

        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property
#End Region

#Region "Private Field"

        Private myEnable As String = "False"
        Private myAddress As New CTCPAddress()
        Private myDns As New CDns()
        ''' <summary>
        ''' IPv6 starts enabled, while the general Enable starts as "False".
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New CIpv6Address()
        Private myIpsec As New CIpsec()

#End Region

#Region "Method"

        ''' <summary>
        ''' Enable and Ipv6Enable are shared strings; the four child objects are duplicated through
        ''' their own Copy so the two instances do not share them.
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            Dim objInfo As New CTcpipGeneral
            With objInfo
                .Enable = Enable
                .Address = Me.Address.Copy
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                .Ipsec = Ipsec.Copy
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Children are compared through their own Equals, in order: address, DNS, IPv6 address,
        ''' then IPsec. A Nothing argument or a Nothing child throws instead of returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                If Me.Dns.Equals(.Dns) = False Then
                    Return False
                End If
                If Me.Ipv6Enable.Equals(.Ipv6Enable) = False Then
                    Return False
                End If
                If Me.Ipv6Address.Equals(.Ipv6Address) = False Then
                    Return False
                End If
                If Me.Ipsec.Equals(.Ipsec) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' This helper's rule is the reverse of the S/MIME ones: only the exact text "On" reads as
        ''' True, so "Off", "on" or any other value reads as False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' For example, "On" gives True, while a value like "True" loaded from XML gives
                ' False.
                If Me.myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myIpv6Enable = Ipv6Enable_On
                Else
                    Me.myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

    End Class

#End Region

#Region " UserList"

    ''' <summary>
    ''' Typed wrapper over CollectionBase. Items live in its inner list in insertion order, and
    ''' Equals compares them by position.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="UserList")> _
    Public Class CUserList : Inherits CollectionBase

#Region "Property"
#Region "Default Property"
        ''' <summary>
        ''' The cast assumes every stored item is a CSnmpUser, which the typed Add and Insert keep
        ''' true. An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner
        ''' list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                Return CType(List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                List(index) = Value
            End Set
        End Property
#End Region
#End Region

#Region "Method"

#Region "Public Method"
        ''' <summary>
        ''' Returns the position of the new item, which is the old Count. CollectionBase validation
        ''' rejects a Nothing value with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CSnmpUser) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookup goes through the items' Equals(Object), not the typed comparison used by this
        ''' class's Equals. It returns -1 when nothing matches.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Builds a new list by adding each user's own Copy in the same order, so index positions
        ''' match the source.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim objInfo As New CUserList
            For Idx As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(Idx).Copy)
            Next
            Return objInfo
        End Function
        ''' <summary>
        ''' Unlike the other Equals methods here, a Nothing argument returns False instead of
        ''' throwing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Differing counts fail before any item is touched; two empty lists are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Items are compared by position, so the same users in a different order count as
            ' different, for example [ReadWrite, ReadOnly] against [ReadOnly, ReadWrite].
            For i As Integer = 0 To Me.Count - 1
                ' The argument's item is the receiver, so the argument list's CSnmpUser Equals
                ' decides each pair.
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' Linear scan that returns the first user whose AccessType equals the argument exactly, or
        ''' Nothing when none matches. IsSetPassword relies on that Nothing.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            For Idx As Integer = 0 To Me.Count - 1
                ' With duplicate access types, only the earliest one is ever returned, so later
                ' duplicates are invisible to this method and to IsSetPassword.
                If Me.Item(Idx).AccessType = _AccessType Then
                    Return Me.Item(Idx)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the position of the first user whose AccessType matches exactly. When no user
        ''' matches, or the list is empty, the result is -1.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            ' Uses the same first-match rule as GetItemByAccessType, so the two methods agree on
            ' which user is meant.
            For Idx As Integer = 0 To Me.Count - 1
                If Me.Item(Idx).AccessType = _AccessType Then
                    Return Idx
                End If
            Next
            ' Returns -1 when no user matches.
            Return -1
        End Function

        ''' <summary>
        ''' Reports True when either the ReadWrite user or the ReadOnly user has an auth or privacy
        ''' password enabled. ReadWrite is checked first, and the method returns on the first hit.
        ''' An access type with no user in the list is skipped. GetItemByAccessType returns Nothing
        ''' in that case, and that user counts as having no password set.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            'UserList
            Dim o As CSnmpUser
            '0  RWユーザ AuthによるSetting
            o = Me.GetItemByAccessType("ReadWrite")
            ' AndAlso skips the property reads when no ReadWrite user exists. Or reads both flags
            ' even when the first is True. For example, a ReadWrite user with only a privacy
            ' password returns True here without looking at ReadOnly.
            If Not o Is Nothing AndAlso (o.IsEnableAuthPassword = True Or o.IsEnablePrivacyPassword = True) Then
                Return True
            End If
            '1  Roユーザ AuthによるSetting
            o = Me.GetItemByAccessType("ReadOnly")
            ' Reached only when the ReadWrite user is missing or has neither password enabled.
            If Not o Is Nothing AndAlso (o.IsEnableAuthPassword = True Or o.IsEnablePrivacyPassword = True) Then
                Return True
            End If
            ' Users with other access types are never examined, so a password set only on them
            ' still yields False.
            Return False
        End Function
#End Region

#End Region

    End Class

#End Region

End Namespace
