' Holds the DNS client settings as XML-serializable data: flags stored as strings, host and domain
' names, and three lists for search domains, IPv4 servers and IPv6 servers. The flags use two
' encodings. DnsDomainAutoObtain, DnsServerAutoObtain and DynamicDnsSetting hold "True"/"False"
' text that VB CType converts, while DnsSearchDomainAutoObtain, Ipv6DnsServerAutoObtain and Llmnr
' hold "On"/"Off". Only the string properties are serialized; the Boolean Is properties are views
' over the same fields, so both kinds of access share one state. Copy and Equals visit every field
' and pass the three lists to their own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' DNS管理クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDns
        ''' <summary>
        ''' リストDNSサーチドメイン最大数　8個
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DnsSearchDomainList_MaxItems As Integer = 8
        ''' <summary>
        ''' リストDNSサーバー最大数　8個
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DnsDNSServerList_MaxItems As Integer = 8
        ''' <summary>
        ''' リストDNSIPv6サーバー最大数　3個
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DnsIpv6DNSServerList_MaxItems As Integer = 3
        ''' <summary>
        ''' 共通　オン
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' 共通　オフ
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' DNSクライアント有効化設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"

        ''' <summary>
        ''' Defaults to the text "False". Unlike the other flags it has no Boolean view here, so
        ''' callers read and write the raw string.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ホスト名
        ''' </summary>
        ''' <remarks></remarks>
        Private myHostName As String = ""

        ''' <summary>
        ''' HostName and DomainName default to empty strings, so Equals can call .Equals on them
        ''' directly; assigning Nothing makes Equals throw NullReferenceException.
        ''' </summary>
        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal value As String)
                myHostName = value
            End Set
        End Property

        ''' <summary>
        ''' ドメイン名
        ''' </summary>
        ''' <remarks></remarks>
        Private myDomainName As String = ""

        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property

        ''' <summary>
        ''' DNSサーバードメイン自動取得設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myDnsDomainAutoObtain As String = CType(False, String)

        ''' <summary>
        ''' CType(False, String) set the field to "False". IsDnsDomainAutoObtain parses this text,
        ''' so it must stay in a form VB can convert to Boolean.
        ''' </summary>
        Public Property DnsDomainAutoObtain() As String
            Get
                Return myDnsDomainAutoObtain
            End Get
            Set(ByVal value As String)
                myDnsDomainAutoObtain = value
            End Set
        End Property

        ''' <summary>
        ''' DNSドメイン自動取得設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myDnsSearchDomainAutoObtain As String = COMMON_OFF

        ''' <summary>
        ''' Uses the On/Off encoding; IsDnsSearchDomainAutoObtain treats anything other than exactly
        ''' "On" as off.
        ''' </summary>
        Public Property DnsSearchDomainAutoObtain() As String
            Get
                Return myDnsSearchDomainAutoObtain
            End Get
            Set(ByVal value As String)
                myDnsSearchDomainAutoObtain = value
            End Set
        End Property

        ''' <summary>
        ''' DNSサーバー自動取得設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myDnsServerAutoObtain As String = CType(False, String)

        ''' <summary>
        ''' Shares the True/False encoding with DnsDomainAutoObtain and is parsed by
        ''' IsDnsServerAutoObtain.
        ''' </summary>
        Public Property DnsServerAutoObtain() As String
            Get
                Return myDnsServerAutoObtain
            End Get
            Set(ByVal value As String)
                myDnsServerAutoObtain = value
            End Set
        End Property

        ''' <summary>
        ''' DNS Ipv6サーバー自動取得設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myIpv6DnsServerAutoObtain As String = COMMON_OFF

        ''' <summary>
        ''' Uses the On/Off encoding and is read by IsIpv6DnsServerAutoObtain.
        ''' </summary>
        Public Property Ipv6DnsServerAutoObtain() As String
            Get
                Return myIpv6DnsServerAutoObtain
            End Get
            Set(ByVal value As String)
                myIpv6DnsServerAutoObtain = value
            End Set
        End Property

        ''' <summary>
        ''' ダイナミックDNS設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myDynamicDnsSetting As String = CType(False, String)

        ''' <summary>
        ''' Uses the True/False encoding and is read through CType by IsDynamicDnsSetting.
        ''' </summary>
        Public Property DynamicDnsSetting() As String
            Get
                Return myDynamicDnsSetting
            End Get
            Set(ByVal value As String)
                myDynamicDnsSetting = value
            End Set
        End Property

        ''' <summary>
        ''' LLMNR設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myLlmnr As String = COMMON_OFF

        ''' <summary>
        ''' Uses the On/Off encoding and is read by IsLlmnr.
        ''' </summary>
        Public Property Llmnr() As String
            Get
                Return myLlmnr
            End Get
            Set(ByVal value As String)
                myLlmnr = value
            End Set
        End Property

        ''' <summary>
        ''' DNSサーチドメインリスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myDnsSearchDomainList As New CDnsSearchDomainList()

        ''' <summary>
        ''' The lists are created inline, so a fresh instance, including one XmlSerializer makes
        ''' through the parameterless constructor, has all three lists ready for Copy and Equals.
        ''' The class itself does not check list counts against the MaxItems constants.
        ''' </summary>
        Public Property DnsSearchDomainList() As CDnsSearchDomainList
            Get
                Return myDnsSearchDomainList
            End Get
            Set(ByVal value As CDnsSearchDomainList)
                myDnsSearchDomainList = value
            End Set
        End Property

        ''' <summary>
        ''' DNSサーバーリスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myDNSServerList As New CDNSServerList()
        ''' <summary>
        ''' Serialized under the element name ServerList instead of the property name.
        ''' </summary>
        <XmlElement(ElementName:="ServerList")> _
        Public Property DNSServerList() As CDNSServerList
            Get
                Return myDNSServerList
            End Get
            Set(ByVal value As CDNSServerList)
                myDNSServerList = value
            End Set
        End Property

        ''' <summary>
        ''' DNS Ipv6 サーバーリスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myDNSIpv6ServerList As New CDNSIpv6ServerList()
        ''' <summary>
        ''' Serialized under the element name Ipv6ServerList instead of the property name.
        ''' </summary>
        <XmlElement(ElementName:="Ipv6ServerList")> _
        Public Property DNSIpv6ServerList() As CDNSIpv6ServerList
            Get
                Return myDNSIpv6ServerList
            End Get
            Set(ByVal value As CDNSIpv6ServerList)
                myDNSIpv6ServerList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスコピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDns
            ' Strings are immutable, so copying their references is enough. The two server lists
            ' get new list objects built from CDnsServer.Copy results, while the search domain
            ' list gets whatever CDnsSearchDomainList.Copy returns.
            Dim objCopy As New CDns()
            With objCopy
                .Enable = Me.Enable
                .HostName = Me.HostName
                .DomainName = Me.DomainName
                .DnsDomainAutoObtain = Me.DnsDomainAutoObtain
                .DnsSearchDomainAutoObtain = Me.DnsSearchDomainAutoObtain
                .DnsServerAutoObtain = Me.DnsServerAutoObtain
                .Ipv6DnsServerAutoObtain = Me.Ipv6DnsServerAutoObtain
                .DynamicDnsSetting = Me.DynamicDnsSetting
                .Llmnr = Me.Llmnr
                .DnsSearchDomainList = Me.DnsSearchDomainList.Copy()
                .DNSServerList = Me.DNSServerList.Copy()
                .DNSIpv6ServerList = Me.DNSIpv6ServerList.Copy()

            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' インスタンス比較メソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDns) As Boolean
            ' Declared without Overloads, so VB treats it as shadowing Object.Equals by name.
            ' There is no Nothing check, so a Nothing objInfo raises NullReferenceException at the
            ' first field.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.HostName.Equals(.HostName) Then
                    Return False
                End If
                If Not Me.DomainName.Equals(.DomainName) Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive: "True" and "true" compare unequal
                ' here, even though IsDnsDomainAutoObtain reads both as True.
                If Not Me.DnsDomainAutoObtain.Equals(.DnsDomainAutoObtain) Then
                    Return False
                End If
                If Not Me.DnsSearchDomainAutoObtain.Equals(.DnsSearchDomainAutoObtain) Then
                    Return False
                End If
                If Not Me.DnsServerAutoObtain.Equals(.DnsServerAutoObtain) Then
                    Return False
                End If
                If Not Me.Ipv6DnsServerAutoObtain.Equals(.Ipv6DnsServerAutoObtain) Then
                    Return False
                End If
                If Not Me.DynamicDnsSetting.Equals(.DynamicDnsSetting) Then
                    Return False
                End If
                ' An empty Llmnr and "Off" compare unequal here, although IsLlmnr reads both as
                ' off. Reading IsLlmnr rewrites an empty value to "Off", so calling it can change
                ' the result of a later Equals.
                If Not Me.Llmnr.Equals(.Llmnr) Then
                    Return False
                End If
                ' The lists are compared last. The two server lists compare by position, so the
                ' same servers in another order make the instances unequal.
                If Not Me.DnsSearchDomainList.Equals(.DnsSearchDomainList) Then
                    Return False
                End If
                If Not Me.DNSServerList.Equals(.DNSServerList) Then
                    Return False
                End If
                If Not Me.DNSIpv6ServerList.Equals(.DNSIpv6ServerList) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of the XML, so each flag is written only once,
        ''' as its string property.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDnsDomainAutoObtain() As Boolean
            Get
                ' VB string-to-Boolean conversion accepts "True"/"False" in any letter case, and
                ' numeric text too: "0" gives False and "1" gives True. Text such as "On" throws
                ' InvalidCastException, so this field must not hold the On/Off encoding.
                Return CType(myDnsDomainAutoObtain, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CType(True, String) writes "True", so writing through this setter turns text
                ' such as "1" or "true" into "True" or "False".
                myDnsDomainAutoObtain = CType(value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDnsServerAutoObtain() As Boolean
            Get
                ' Same conversion rules as IsDnsDomainAutoObtain; the default "False" reads as
                ' False.
                Return CType(myDnsServerAutoObtain, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myDnsServerAutoObtain = CType(value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDynamicDnsSetting() As Boolean
            Get
                ' Same CType parsing; a field holding "On" or other non-Boolean text throws here.
                Return CType(myDynamicDnsSetting, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myDynamicDnsSetting = CType(value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDnsSearchDomainAutoObtain() As Boolean
            Get
                ' A Nothing or empty value, such as a string deserialized from an empty element,
                ' is replaced by "Off" in the field itself. The getter therefore changes state,
                ' and a later Equals sees "Off".
                If myDnsSearchDomainAutoObtain Is Nothing OrElse myDnsSearchDomainAutoObtain.Length = 0 Then
                    myDnsSearchDomainAutoObtain = COMMON_OFF
                End If
                ' Exact, case-sensitive match: "On" gives True, while "on", "True" or any other
                ' text gives False without an exception, unlike the CType-based getters.
                If myDnsSearchDomainAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so a value set here always matches the
                ' getter's exact test.
                If value = True Then
                    myDnsSearchDomainAutoObtain = COMMON_ON
                Else
                    myDnsSearchDomainAutoObtain = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsIpv6DnsServerAutoObtain() As Boolean
            Get
                ' Same rule as IsDnsSearchDomainAutoObtain: empty or Nothing becomes "Off", and
                ' only exactly "On" reads as True.
                If myIpv6DnsServerAutoObtain Is Nothing OrElse myIpv6DnsServerAutoObtain.Length = 0 Then
                    myIpv6DnsServerAutoObtain = COMMON_OFF
                End If
                If myIpv6DnsServerAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myIpv6DnsServerAutoObtain = COMMON_ON
                Else
                    myIpv6DnsServerAutoObtain = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsLlmnr() As Boolean
            Get
                ' Same rule again: the field is normalised to "Off" when empty, then compared
                ' exactly with "On".
                If myLlmnr Is Nothing OrElse myLlmnr.Length = 0 Then
                    myLlmnr = COMMON_OFF
                End If
                If myLlmnr.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myLlmnr = COMMON_ON
                Else
                    myLlmnr = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
