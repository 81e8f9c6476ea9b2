' Holds network administration settings as data objects for XmlSerializer: general TCP/IP, a TCP
' socket service, Windows networking, a list of SNMP users, WebDAV and web services. Most values
' are kept as strings that XmlSerializer reads and writes through public properties, and XmlIgnore
' Boolean properties turn those strings into True/False and back, so the Boolean views never
' appear in XML. Nested settings are child objects created with their parent. Copy builds a new
' instance and replaces each child with the child's own Copy, and Equals compares member by member
' and returns False at the first difference. The user list wraps CollectionBase with typed access
' and lookups by access type.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' TcpipGeneralクラスの定義を行います.
    ''' </summary>
    ''' <remarks>TcpipGeneralクラス格納用オブジェクト</remarks>
    <XmlType("TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region "Member"
        ''' <summary>
        ''' The enable flag is text, serialized as it stands, with "False" as the default. This
        ''' class has no Boolean view for it, so callers set or compare the string directly.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The child settings objects are created with the instance, so a new CTcpipGeneral already
        ''' has Address, Dns, Ipv6Address and Ipsec objects that Copy and Equals can call into.
        ''' </summary>
        Private myAddress As New CTCPAddress
        Private myDns As New CDns
        ''' <summary>
        ''' IPv6 defaults to "On". IsIpv6Enable reads True only while this field equals
        ''' Ipv6Enable_On.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New CIpv6Address
        Private myIpsec As New CIpsec

#End Region

#Region "Declare"

        ''' <summary>
        ''' IsIpv6Enable writes only these two strings. The Ipv6Enable string property stores
        ''' whatever it is given.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"

#End Region

#Region "Property"
        ''' <summary>利用可否情報用取得オブジェクト プロパティ</summary>
        ''' <value>利用可否情報をセットする場合に指定します.</value>
        ''' <returns>利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Enable = myEnable
            End Get
        End Property

        ''' <summary>AddressエレメントのTCP/IP Address オブジェクト プロパティ</summary>
        ''' <value>TCP/IP Address の情報をセットする場合に指定します.</value>
        ''' <returns>TCP/IP Address の情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Address() As CTCPAddress
            Set(ByVal value As CTCPAddress)
                myAddress = value
            End Set
            Get
                Address = myAddress
            End Get
        End Property

        ''' <summary>DnsエレメントのDns Address オブジェクト プロパティ</summary>
        ''' <value>Dns Adress の情報をセットする場合に指定します.</value>
        ''' <returns>Dns Adress の情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Dns() As CDns
            Set(ByVal value As CDns)
                myDns = value
            End Set
            Get
                Dns = myDns
            End Get
        End Property

        ''' <summary>利用可否情報用取得オブジェクト プロパティ</summary>
        ''' <value>利用可否情報をセットする場合に指定します.</value>
        ''' <returns>利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Ipv6Enable() As String
            Set(ByVal value As String)
                myIpv6Enable = value
            End Set
            Get
                Ipv6Enable = myIpv6Enable
            End Get
        End Property

        ''' <summary>AddressエレメントのTCP/IP IPv6Address オブジェクト プロパティ</summary>
        ''' <value>TCP/IP IPv6Address の情報をセットする場合に指定します.</value>
        ''' <returns>TCP/IP IPv6Address の情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Ipv6Address() As CIpv6Address
            Set(ByVal value As CIpv6Address)
                myIpv6Address = value
            End Set
            Get
                Ipv6Address = myIpv6Address
            End Get
        End Property

        ''' <summary>AddressエレメントのTCP/IP Ipsec オブジェクト プロパティ</summary>
        ''' <value>TCP/IP Ipsec の情報をセットする場合に指定します.</value>
        ''' <returns>TCP/IP Ipsec の情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Ipsec() As CIpsec
            Set(ByVal value As CIpsec)
                myIpsec = value
            End Set
            Get
                Ipsec = myIpsec
            End Get
        End Property

#End Region

#Region "Method"
        ''' <summary>CTcpipGeneralクラスの新しいインスタンスを初期化します.</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>CTcpipGeneralクラスの複製を生成します.</summary>
        ''' <returns>CTcpipGeneralクラスの複製を返します.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTcpipGeneral
            ' The new instance's constructor has already made default children, and every member
            ' is then overwritten. Strings are assigned directly, which is harmless because .NET
            ' strings are immutable. Each child object is replaced by the result of its own Copy
            ' instead of being shared with this instance.
            Dim objNew As New CTcpipGeneral
            With objNew
                .Enable = Me.Enable
                .Address = Me.Address.Copy
                .Dns = Me.Dns.Copy
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy
                .Ipsec = Me.Ipsec.Copy
            End With
            Copy = objNew
        End Function

        ''' <summary>CTcpipGeneralクラスの内容を比較します.</summary>
        ''' <param name="objInfo">比較するCTcpipGeneralクラスのインスタンスを指定します.</param>
        ''' <returns>内容が一致する場合 True , 一致しない場合Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            ' Compares the six members in declaration order and returns False at the first
            ' mismatch. Strings use String.Equals, which is ordinal, so "False" and "false"
            ' differ. Child objects use their own Equals, so the result follows their comparison
            ' rules. IsIpv6Enable needs no separate check because it is derived from Ipv6Enable.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.Address.Equals(.Address)) Then Return False
                If Not (Me.Dns.Equals(.Dns)) Then Return False
                If Not (Me.Ipv6Enable.Equals(.Ipv6Enable)) Then Return False
                If Not (Me.Ipv6Address.Equals(.Ipv6Address)) Then Return False
                If Not (Me.Ipsec.Equals(.Ipsec)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Optionエレメントの利用可否情報のプロパティ</summary>
        ''' <value>Optionエレメントの利用可否情報を指定する場合に指定します.</value>
        ''' <returns>Optionエレメントの利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Set(ByVal value As Boolean)
                ' True writes "On" and False writes "Off", so after a Boolean assignment
                ' Ipv6Enable holds one of the two constants.
                If value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
            Get
                ' Any stored value other than "On" reads as False; for example "Off", "" and "1"
                ' all give False.
                If myIpv6Enable = Ipv6Enable_On Then
                    IsIpv6Enable = True
                Else
                    IsIpv6Enable = False
                End If
            End Get
        End Property
#End Region

    End Class
    ''' <summary>
    ''' TcpSocketクラスの定義を行います.
    ''' </summary>
    ''' <remarks>TcpSocketクラス格納用オブジェクト</remarks>
    <XmlType("TcpSocket")> _
    Public Class CTcpSocket

#Region "Member"

        ''' <summary>
        ''' Flags are stored as the text that CStr makes from a Boolean, so IsEnable, IsUserSslTsl
        ''' and IsAsciiMode can convert with CStr and CBool. The shown default "False" is what
        ''' CStr(False) yields.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Port numbers are free text with an empty default. This class applies no range or format
        ''' check to them.
        ''' </summary>
        Private myPortNo As String = ""
        Private myUserSslTsl As String = CStr(False)
        Private mySslPortNo As String = ""
        Private myAsciiMode As String = CStr(False)
        Private myAsciiModePortNo As String = ""

#End Region

#Region "Property"
        ''' <summary>Enable 情報取得用オブジェクト プロパティ</summary>
        ''' <value>Enable 情報をセットする場合に指定します.</value>
        ''' <returns>Enable 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Enable = myEnable
            End Get
        End Property

        ''' <summary>PortNo 情報取得用オブジェクト プロパティ</summary>
        ''' <value>PortNo 情報をセットする場合に指定します.</value>
        ''' <returns>PortNo 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Set(ByVal value As String)
                myPortNo = value
            End Set
            Get
                PortNo = myPortNo
            End Get
        End Property

        ''' <summary>UserSslTsl 情報取得用オブジェクト プロパティ</summary>
        ''' <value>UserSslTsl 情報をセットする場合に指定します.</value>
        ''' <returns>UserSslTsl 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property UserSslTsl() As String
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
            Get
                UserSslTsl = myUserSslTsl
            End Get
        End Property

        ''' <summary>SslPortNo 情報取得用オブジェクト プロパティ</summary>
        ''' <value>SslPortNo 情報をセットする場合に指定します.</value>
        ''' <returns>SslPortNo 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
            Get
                SslPortNo = mySslPortNo
            End Get
        End Property

        ''' <summary>AsciiMode 情報取得用オブジェクト プロパティ</summary>
        ''' <value>AsciiMode 情報をセットする場合に指定します.</value>
        ''' <returns>AsciiMode 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property AsciiMode() As String
            Set(ByVal value As String)
                myAsciiMode = value
            End Set
            Get
                AsciiMode = myAsciiMode
            End Get
        End Property

        ''' <summary>AsciiModePortNo 情報取得用オブジェクト プロパティ</summary>
        ''' <value>AsciiModePortNo 情報をセットする場合に指定します.</value>
        ''' <returns>AsciiModePortNo 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property AsciiModePortNo() As String
            Set(ByVal value As String)
                myAsciiModePortNo = value
            End Set
            Get
                AsciiModePortNo = myAsciiModePortNo
            End Get
        End Property

#End Region

#Region "Method"
        ''' <summary>CTcpSocketクラスの新しいインスタンスを初期化します.</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>CTcpSocketクラスの複製を生成します.</summary>
        ''' <returns>CTcpSocketクラスの複製を返します.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTcpSocket
            ' Every CTcpSocket member is a string, so six plain assignments make a copy that
            ' shares no mutable state with this instance.
            Dim objNew As New CTcpSocket()
            With objNew
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With
            Copy = objNew
        End Function

        ''' <summary>CTcpSocketクラスの内容を比較します.</summary>
        ''' <param name="objInfo">比較するCTcpSocketクラスのインスタンスを指定します.</param>
        ''' <returns>内容が一致する場合 True , 一致しない場合Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            ' Compares all six strings with String.Equals and returns at the first difference. As
            ' a result "True" and "true" count as different here, even though CBool reads both as
            ' True.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                If Not (Me.UserSslTsl.Equals(.UserSslTsl)) Then Return False
                If Not (Me.SslPortNo.Equals(.SslPortNo)) Then Return False
                If Not (Me.AsciiMode.Equals(.AsciiMode)) Then Return False
                If Not (Me.AsciiModePortNo.Equals(.AsciiModePortNo)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Optionエレメントの利用可否情報のプロパティ</summary>
        ''' <value>Optionエレメントの利用可否情報を指定する場合に指定します.</value>
        ''' <returns>Optionエレメントの利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", so setting this property
                ' puts myEnable into the canonical form.
                myEnable = CStr(value)
            End Set
            Get
                ' CBool parses the stored text: "True" gives True and "False" gives False. Text
                ' that CBool cannot convert, such as "On", raises InvalidCastException.
                Return CBool(myEnable)
            End Get
        End Property

        ''' <summary>Optionエレメントの利用可否情報のプロパティ</summary>
        ''' <value>Optionエレメントの利用可否情報を指定する場合に指定します.</value>
        ''' <returns>Optionエレメントの利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Set(ByVal value As Boolean)
                ' Same conversion as IsEnable, applied to the SSL/TLS flag: it writes "True" or
                ' "False".
                myUserSslTsl = CStr(value)
            End Set
            Get
                ' Reads the SSL/TLS flag through CBool, with the same parsing rules as IsEnable.
                Return CBool(myUserSslTsl)
            End Get
        End Property

        ''' <summary>Optionエレメントの利用可否情報のプロパティ</summary>
        ''' <value>Optionエレメントの利用可否情報を指定する場合に指定します.</value>
        ''' <returns>Optionエレメントの利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Set(ByVal value As Boolean)
                ' Writes the ASCII mode flag as "True" or "False" through CStr.
                myAsciiMode = CStr(value)
            End Set
            Get
                ' Parses the ASCII mode flag with CBool. The default "False" reads as False.
                Return CBool(myAsciiMode)
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' WindowsNetworkクラスの定義を行います.
    ''' </summary>
    ''' <remarks>WindowsNetworkクラス格納用オブジェクト</remarks>
    <XmlType("WindowsNetwork")> _
    Public Class CWindowsNetwork

#Region "Member"

        ''' <summary>
        ''' Work group, host and comment are free text with empty defaults.
        ''' </summary>
        Private myWorkGroup As String = ""
        Private myHost As String = ""
        Private myComment As String = ""
        Private myScanFunction As New CScanFunction
        Private myPrintFunction As New CPrintFunction
        Private myWins As New CWins
        ''' <summary>
        ''' Stored as "True"/"False" text like the other flags, but no public string property
        ''' exposes it. The only way in is IsEnable, which is XmlIgnore, so XmlSerializer neither
        ''' writes nor reads this value. Copy and Equals therefore use the field directly.
        ''' </summary>
        Private myEnable As String = CStr(False)
        ''' <summary>
        ''' DirectHosting defaults to "Off", so IsEnableDirectHosting reads False on a new instance.
        ''' </summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF
        'Enable/Disable(新規項目)

#End Region

#Region "Declare"

        ''' <summary>
        ''' These are the two strings that IsEnableDirectHosting writes. This class uses the On/Off
        ''' text form for DirectHosting and the True/False form for myEnable.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

#End Region

#Region "Property"
        ''' <summary>WorkGroup 取得用オブジェクト プロパティ</summary>
        ''' <value>WorkGroup 情報をセットする場合に指定します.</value>
        ''' <returns>WorkGroup 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property WorkGroup() As String
            Set(ByVal value As String)
                myWorkGroup = value
            End Set
            Get
                WorkGroup = myWorkGroup
            End Get
        End Property

        ''' <summary>Host 取得用オブジェクト プロパティ</summary>
        ''' <value>Host 情報をセットする場合に指定します.</value>
        ''' <returns>Host 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Host() As String
            Set(ByVal value As String)
                myHost = value
            End Set
            Get
                Host = myHost
            End Get
        End Property

        ''' <summary>Comment 取得用オブジェクト プロパティ</summary>
        ''' <value>Comment 情報をセットする場合に指定します.</value>
        ''' <returns>Comment 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Comment() As String
            Set(ByVal value As String)
                myComment = value
            End Set
            Get
                Comment = myComment
            End Get
        End Property

        ''' <summary>ScanFunction 取得用オブジェクト プロパティ</summary>
        ''' <value>ScanFunction 情報をセットする場合に指定します.</value>
        ''' <returns>ScanFunction 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property ScanFunction() As CScanFunction
            Set(ByVal value As CScanFunction)
                myScanFunction = value
            End Set
            Get
                ScanFunction = myScanFunction
            End Get
        End Property

        ''' <summary>PrintFunction 取得用オブジェクト プロパティ</summary>
        ''' <value>PrintFunction 情報をセットする場合に指定します.</value>
        ''' <returns>PrintFunction 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property PrintFunction() As CPrintFunction
            Set(ByVal value As CPrintFunction)
                myPrintFunction = value
            End Set
            Get
                PrintFunction = myPrintFunction
            End Get
        End Property

        ''' <summary>Wins 取得用オブジェクト プロパティ</summary>
        ''' <value>Wins 情報をセットする場合に指定します.</value>
        ''' <returns>Wins 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Wins() As CWins
            Set(ByVal value As CWins)
                myWins = value
            End Set
            Get
                Wins = myWins
            End Get
        End Property

        ''' <summary>
        ''' This is the serialized string form of the direct hosting flag. It stores any text, and
        ''' IsEnableDirectHosting interprets that text.
        ''' </summary>
        Public Property DirectHosting() As String
            Set(ByVal value As String)
                myDirectHosting = value
            End Set
            Get
                DirectHosting = myDirectHosting
            End Get
        End Property

#End Region

#Region "Method"
        ''' <summary>CWindowsNetworkクラスの新しいインスタンスを初期化します.</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>CWindowsNetworkクラスの複製を生成します.</summary>
        ''' <returns>CWindowsNetworkクラスの複製を返します.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWindowsNetwork
            ' ScanFunction, PrintFunction and Wins are replaced by their own copies. The private
            ' myEnable is set on the new instance directly, which Visual Basic allows because the
            ' code runs inside the same class.
            Dim objNew As New CWindowsNetwork
            With objNew
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy
                .PrintFunction = Me.PrintFunction.Copy
                .Wins = Me.Wins.Copy
                .DirectHosting = Me.DirectHosting
                .myEnable = Me.myEnable
            End With
            Copy = objNew
        End Function

        ''' <summary>CWindowsNetworkクラスの内容を比較します.</summary>
        ''' <param name="objInfo">比較するCWindowsNetworkクラスのインスタンスを指定します.</param>
        ''' <returns>内容が一致する場合 True , 一致しない場合Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' Compares eight members, including the private myEnable that the XML form does not
            ' carry, and returns False at the first difference.
            With objInfo
                If Not (Me.WorkGroup.Equals(.WorkGroup)) Then Return False
                If Not (Me.Host.Equals(.Host)) Then Return False
                If Not (Me.Comment.Equals(.Comment)) Then Return False
                If Not (Me.ScanFunction.Equals(.ScanFunction)) Then Return False
                If Not (Me.PrintFunction.Equals(.PrintFunction)) Then Return False
                If Not (Me.Wins.Equals(.Wins)) Then Return False
                If Not (Me.DirectHosting.Equals(.DirectHosting)) Then Return False
                If Not (Me.myEnable.Equals(.myEnable)) Then Return False
            End With
            Return True

        End Function

        ''' <summary>Enable/Disable(DirectHosting)情報のプロパティ</summary>
        ''' <value>Enable/Disable(DirectHosting)情報を指定する場合に指定します.</value>
        ''' <returns>Enable/Disable(DirectHosting)情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Set(ByVal value As Boolean)
                ' True writes "On" and False writes "Off".
                If value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
            Get
                ' Only a value equal to "Off" reads as False; any other text, including "" or "0",
                ' reads as True. This is the opposite test from CTcpipGeneral.IsIpv6Enable, which
                ' treats only "On" as True.
                If Me.myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        ''' <summary>Optionエレメントの利用可否情報のプロパティ</summary>
        ''' <value>Optionエレメントの利用可否情報を指定する場合に指定します.</value>
        ''' <returns>Optionエレメントの利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' CStr(value) stores "True" or "False", the form that CBool in the getter parses
                ' back.
                myEnable = CStr(value)
            End Set
            Get
                ' CBool converts the stored text. The default "False" gives False, and text such
                ' as "On" raises InvalidCastException.
                Return CBool(myEnable)
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' CUserListクラスの定義を行います.
    ''' </summary>
    ''' <remarks>CSnmpUserのリスト格納用オブジェクト</remarks>
    <XmlType("UserList")> _
    Public Class CUserList
        Inherits CollectionBase

#Region "Property"
        ''' <summary>インデックサプロパティ</summary>
        ''' <value><para>CSnmpUserをインデックスでアクセスする場合に</para>
        ''' <para>インデックス番号を指定します.</para></value>
        ''' <returns>インデックスで指定されたCSnmpUserオブジェクトを返します.</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' The inner List holds Object, so the element is cast back to CSnmpUser. An index
                ' outside 0 to Count - 1 raises ArgumentOutOfRangeException from CollectionBase.
                Return CType(List(index), CSnmpUser)
            End Get
            Set(ByVal value As CSnmpUser)
                List(index) = value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>CSnmpUserをコレクションの末尾に追加します.</summary>
        ''' <param name="value">追加するCSnmpUserを指定します.</param>
        ''' <returns>追加できた場合は 0以上の値 , 追加できなかった場合は -1を返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Add(ByVal value As CSnmpUser) As Integer
            ' Returns the position where the user was placed. For an append this equals Count
            ' before the call, so adding to an empty list returns 0.
            Return List.Add(value)
        End Function

        ''' <summary>引数に指定されたCSnmpUserと一致する要素のインデックスを検索します.</summary>
        ''' <param name="value">検索するCSnmpUserを指定します.</param>
        ''' <returns>検索対象の値が見つかった場合, インデックス番号を返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function IndexOf(ByVal value As CSnmpUser) As Integer
            ' Returns -1 when the user is not found. The inner list does the matching, not the
            ' Equals overload of this class.
            Return List.IndexOf(value)
        End Function

        ''' <summary>CSnmpUserをコレクションの指定された位置に挿入します.</summary>
        ''' <param name="index">挿入するインデックス番号を指定します.</param>
        ''' <param name="value">挿入するCSnmpUserを指定します.</param>
        ''' <remarks></remarks>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            ' An index equal to Count appends. A larger or negative index raises
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>引数に指定されたCSnmpUserと一致する最初の要素を削除します.</summary>
        ''' <param name="value">検索するCSnmpUserを指定します.</param>
        ''' <remarks></remarks>
        Public Overloads Sub Remove(ByVal value As CSnmpUser)
            List.Remove(value)
        End Sub

        ''' <summary>引数に指定されたCSnmpUserと一致する要素が含まれるかどうかを調べます.</summary>
        ''' <param name="value">検索するCSnmpUserを指定します.</param>
        ''' <returns>含まれる場合 True , 含まれない場合 Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Contains(ByVal value As CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list and adds a Copy of each user in the same order, so the new list holds
        ''' separate CSnmpUser objects.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim objNew As New CUserList
            For nCnt As Integer = 0 To Count - 1
                objNew.Add(Me(nCnt).Copy)
            Next
            Copy = objNew
        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a different Count before looking at any element. It
        ''' then compares position by position, so the same users in another order count as
        ''' different: [A,B] against [B,A] fails at index 0.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Me.Count) Then Return False
            For nCnt As Integer = 0 To Count - 1
                If Not (objInfo(nCnt).Equals(Me(nCnt))) Then Return False
            Next
            Return True
        End Function

        ''' <summary>指定AccessType名のオブジェクトを取得します</summary>
        ''' <param name="_AccessType">取得オブジェクトのAccessType名を指定します(ReadWrite:READ/WRITE ReadOnly:READ ONLY).</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            ' A linear scan that returns the first user whose AccessType equals the argument. It
            ' returns Nothing if no user matches, which includes an empty list.
            For nCnt As Integer = 0 To Count - 1
                If Me.Item(nCnt).AccessType = _AccessType Then
                    Return Me.Item(nCnt)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>指定AccessType名のオブジェクトのインデックス位置を返します.</summary>
        ''' <param name="_AccessType">インデックス取得オブジェクトのAccessType名を指定します.</param>
        ''' <returns>指定AccessType名のオブジェクトのインデックス位置を返します.</returns>
        ''' <remarks></remarks>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            ' Uses the same scan as GetItemByAccessType but returns the position, so the result
            ' can go to Item or Insert.
            For nCnt As Integer = 0 To Count - 1
                If Me(nCnt).AccessType = _AccessType Then
                    Return nCnt
                End If
            Next
            ' Returns -1 when no user matches.
            Return -1
        End Function

        ''' <summary>SnmpCommunityパスワード情報が設定されているか取得する関数</summary>
        ''' <returns>設定されている場合、 True,それ以外の場合 Falseを返します.</returns>
        Public Function IsSetPassword() As Boolean
            ' Checks the first ReadWrite user before the first ReadOnly user and returns True as
            ' soon as one of them has its auth or privacy password enabled. For example, a
            ' ReadWrite user with only a privacy password gives True without the ReadOnly user
            ' being looked up.
            Dim snmp As CSnmpUser = GetItemByAccessType("ReadWrite")
            If snmp.IsEnableAuthPassword Or snmp.IsEnablePrivacyPassword Then
                Return True
            End If
            ' This is reached only when the ReadWrite user has neither password enabled.
            snmp = GetItemByAccessType("ReadOnly")
            If snmp.IsEnableAuthPassword Or snmp.IsEnablePrivacyPassword Then
                Return True
            End If
            Return False
        End Function

#End Region

    End Class

    ''' <summary>
    ''' CWebDavSettingクラスの定義を行います.
    ''' </summary>
    ''' <remarks>CWebDavSettingクラス格納用オブジェクト</remarks>
    <XmlType("WebDavSetting")> _
    Public Class CWebDavSetting

#Region "Member"

        ''' <summary>
        ''' Enable defaults to "Off" and uses the On/Off text form, unlike the True/False text in
        ''' CTcpSocket and CWindowsNetwork.
        ''' </summary>
        Private myEnable As String = FUNC_STATUS_OFF
        Private myProxy As New CWebDavProxy
        ''' <summary>
        ''' The timeout is held as text with a default of "5". This class does not convert it or
        ''' check its range.
        ''' </summary>
        Private myTimeOut As String = "5"
        ''' <summary>
        ''' Defaults to the Other character set. Callers can assign DEF_CERTIFICATIONCHARSET_UTF8
        ''' instead.
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        Private myVerificationStrength As New CVerificationStrength

#End Region

#Region "Declare"

        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

#End Region

#Region "DEFAULT"

        ''' <summary>
        ''' Public so that other code can assign these names to CertificationCharSet or compare
        ''' against them.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

#End Region

#Region "Property"
        ''' <summary>Enable 取得用オブジェクト プロパティ</summary>
        ''' <value>Enable 情報をセットする場合に指定します.</value>
        ''' <returns>Enable 情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Enable = myEnable
            End Get
        End Property

        ''' <summary>Proxy 取得用オブジェクト プロパティ</summary>
        ''' <value>Proxy 情報をセットする場合に指定します.</value>
        ''' <returns>Proxy 情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Set(ByVal value As CWebDavProxy)
                myProxy = value
            End Set
            Get
                Proxy = myProxy
            End Get
        End Property

        ''' <summary>TimeOut 取得用オブジェクト プロパティ</summary>
        ''' <value>TimeOut 情報をセットする場合に指定します.</value>
        ''' <returns>TimeOut 情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Set(ByVal value As String)
                myTimeOut = value
            End Set
            Get
                TimeOut = myTimeOut
            End Get
        End Property

        ''' <summary>CertificationCharSet 取得用オブジェクト プロパティ</summary>
        ''' <value>CertificationCharSet 情報をセットする場合に指定します.</value>
        ''' <returns>CertificationCharSet 情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Set(ByVal value As String)
                myCertificationCharSet = value
            End Set
            Get
                CertificationCharSet = myCertificationCharSet
            End Get
        End Property

        ''' <summary>VerificationStrength 取得用オブジェクト プロパティ</summary>
        ''' <value>VerificationStrength 情報をセットする場合に指定します.</value>
        ''' <returns>VerificationStrength 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
            Get
                VerificationStrength = myVerificationStrength
            End Get
        End Property

#End Region

#Region "Method"
        ''' <summary>CWebDavSettingクラスの新しいインスタンスを初期化します.</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>CWebDavSettingクラスの複製を生成します.</summary>
        ''' <returns>CWebDavSettingクラスの複製を返します.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavSetting
            ' Strings are assigned directly, and the Proxy and VerificationStrength children are
            ' replaced by their own copies.
            Dim objNew As New CWebDavSetting()
            With objNew
                .Enable = Me.Enable
                .Proxy = Me.Proxy.Copy
                .TimeOut = Me.TimeOut
                .CertificationCharSet = Me.CertificationCharSet
                .VerificationStrength = Me.VerificationStrength.Copy
            End With
            Copy = objNew
        End Function

        ''' <summary>CWebDavSettingクラスの内容を比較します.</summary>
        ''' <param name="objInfo">比較するCWebDavSettingクラスのインスタンスを指定します.</param>
        ''' <returns>内容が一致する場合 True , 一致しない場合Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            ' Compares the five members in order and returns False at the first difference.
            ' TimeOut is compared as text, so "5" and "05" differ.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.Proxy.Equals(.Proxy)) Then Return False
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
                If Not (Me.CertificationCharSet.Equals(.CertificationCharSet)) Then Return False
                If Not (Me.VerificationStrength.Equals(.VerificationStrength)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' A Boolean view of Enable that is kept out of XML. The setter writes "On" or "Off". The
        ''' getter returns False only when Enable equals "Off", so a new instance reads False and ""
        ''' reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
            Get
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

#End Region

    End Class
    ''' <summary>
    ''' CWebServiceSettingクラスの定義を行います.
    ''' </summary>
    ''' <remarks>CWebServiceSettingクラス格納用オブジェクト</remarks>
    <XmlType("WebServiceSetting")> _
    Public Class CWebServiceSetting

#Region "Member"

        ''' <summary>
        ''' This class holds only child objects, each created with the instance, so Copy and Equals
        ''' can call into all three.
        ''' </summary>
        Private myWebService As New CWebService
        Private myPrintService As New CPrintService
        Private myScanService As New CScanService

#End Region

#Region "Property"
        ''' <summary>WebService 取得用オブジェクト プロパティ</summary>
        ''' <value>WebService 情報をセットする場合に指定します.</value>
        ''' <returns>WebService 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property WebService() As CWebService
            Set(ByVal value As CWebService)
                myWebService = value
            End Set
            Get
                WebService = myWebService
            End Get
        End Property

        ''' <summary>PrintService 取得用オブジェクト プロパティ</summary>
        ''' <value>PrintService 情報をセットする場合に指定します.</value>
        ''' <returns>PrintService 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property PrintService() As CPrintService
            Set(ByVal value As CPrintService)
                myPrintService = value
            End Set
            Get
                PrintService = myPrintService
            End Get
        End Property

        ''' <summary>ScanService 取得用オブジェクト プロパティ</summary>
        ''' <value>ScanService 情報をセットする場合に指定します.</value>
        ''' <returns>ScanService 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property ScanService() As CScanService
            Set(ByVal value As CScanService)
                myScanService = value
            End Set
            Get
                ScanService = myScanService
            End Get
        End Property

#End Region

#Region "Method"
        ''' <summary>CWebServiceSettingクラスの新しいインスタンスを初期化します.</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>CWebServiceSettingクラスの複製を生成します.</summary>
        ''' <returns>CWebServiceSettingクラスの複製を返します.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebServiceSetting
            ' Each of the three services is replaced by its own Copy rather than shared with this
            ' instance.
            Dim objNew As New CWebServiceSetting()
            With objNew
                .WebService = Me.WebService.Copy
                .PrintService = Me.PrintService.Copy
                .ScanService = Me.ScanService.Copy
            End With
            Copy = objNew
        End Function

        ''' <summary>CWebServiceSettingクラスの内容を比較します.</summary>
        ''' <param name="objInfo">比較するCWebServiceSettingクラスのインスタンスを指定します.</param>
        ''' <returns>内容が一致する場合 True , 一致しない場合Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            ' Delegates to each service's Equals in turn and stops at the first one that reports a
            ' difference.
            With objInfo
                If Not (Me.WebService.Equals(.WebService)) Then Return False
                If Not (Me.PrintService.Equals(.PrintService)) Then Return False
                If Not (Me.ScanService.Equals(.ScanService)) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
