' Holds the DNS settings as strings for XML serialization: on/off flags, host and domain names,
' and three lists. Two flag encodings are mixed. DnsDomainAutoObtain, DnsServerAutoObtain and
' DynamicDnsSetting hold Boolean text read through CBool, while DnsSearchDomainAutoObtain,
' Ipv6DnsServerAutoObtain and Llmnr hold "On"/"Off". The XmlIgnore Is* properties convert each of
' these to Boolean. The constructor fills all twelve fields so Copy and Equals, which walk them in
' the same order, can dereference them.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CDns
        ''' <summary>
        ''' Defaults to the Boolean text "False", not COMMON_OFF, and has no Is* wrapper here, so
        ''' code reading it must accept that encoding.
        ''' </summary>
        Private myEnable As String
        Private myHostName As String
        Private myDomainName As String
        ''' <summary>
        ''' A Boolean-text flag: the constructor stores False.ToString(), "False", and
        ''' IsDnsDomainAutoObtain converts it with CBool.
        ''' </summary>
        Private myDnsDomainAutoObtain As String
        ''' <summary>
        ''' An "On"/"Off" flag, read through IsDnsSearchDomainAutoObtain.
        ''' </summary>
        Private myDnsSearchDomainAutoObtain As String
        Private myDnsServerAutoObtain As String
        Private myIpv6DnsServerAutoObtain As String
        Private myDynamicDnsSetting As String
        Private myLlmnr As String
        Private myDnsSearchDomainList As CDnsSearchDomainList
        Private myDNSServerList As CDNSServerList
        Private myDNSIpv6ServerList As CDNSIpv6ServerList
        ''' <summary>
        ''' The three limits (8 search domains, 8 servers, 3 IPv6 servers) are not checked by the
        ''' setters or by the server list Add methods. Any bound must be applied by the code that
        ''' fills the lists.
        ''' </summary>
        Public Const DnsSearchDomainList_MaxItems As Integer = 8
        Public Const DnsDNSServerList_MaxItems As Integer = 8
        Public Const DnsIpv6DNSServerList_MaxItems As Integer = 3
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal Value As String)
                myHostName = Value
            End Set
        End Property
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property
        Public Property DnsDomainAutoObtain() As String
            Get
                Return myDnsDomainAutoObtain
            End Get
            Set(ByVal Value As String)
                myDnsDomainAutoObtain = Value
            End Set
        End Property
        Public Property DnsSearchDomainAutoObtain() As String
            Get
                Return myDnsSearchDomainAutoObtain
            End Get
            Set(ByVal Value As String)
                myDnsSearchDomainAutoObtain = Value
            End Set
        End Property
        Public Property DnsServerAutoObtain() As String
            Get
                Return myDnsServerAutoObtain
            End Get
            Set(ByVal Value As String)
                myDnsServerAutoObtain = Value
            End Set
        End Property
        Public Property Ipv6DnsServerAutoObtain() As String
            Get
                Return myIpv6DnsServerAutoObtain
            End Get
            Set(ByVal Value As String)
                myIpv6DnsServerAutoObtain = Value
            End Set
        End Property
        Public Property DynamicDnsSetting() As String
            Get
                Return myDynamicDnsSetting
            End Get
            Set(ByVal Value As String)
                myDynamicDnsSetting = Value
            End Set
        End Property
        Public Property Llmnr() As String
            Get
                Return myLlmnr
            End Get
            Set(ByVal Value As String)
                myLlmnr = Value
            End Set
        End Property
        Public Property DnsSearchDomainList() As CDnsSearchDomainList
            Get
                Return myDnsSearchDomainList
            End Get
            Set(ByVal Value As CDnsSearchDomainList)
                myDnsSearchDomainList = Value
            End Set
        End Property
        ''' <summary>
        ''' Serialized under the element name ServerList instead of the property name.
        ''' </summary>
        <XmlElement(ElementName:="ServerList")> _
        Public Property DNSServerList() As CDNSServerList
            Get
                Return myDNSServerList
            End Get
            Set(ByVal Value As CDNSServerList)
                myDNSServerList = Value
            End Set
        End Property
        ''' <summary>
        ''' Serialized under the element name Ipv6ServerList.
        ''' </summary>
        <XmlElement(ElementName:="Ipv6ServerList")> _
        Public Property DNSIpv6ServerList() As CDNSIpv6ServerList
            Get
                Return myDNSIpv6ServerList
            End Get
            Set(ByVal Value As CDNSIpv6ServerList)
                myDNSIpv6ServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' Every string gets a non-Nothing default and every list an empty instance. Equals calls
        ''' .Equals on this object's values and Copy calls .Copy on the lists, so these defaults
        ''' keep a new instance usable.
        ''' </summary>
        Public Sub New()
            ' "False" here follows the Boolean-text style of the auto-obtain flags rather than
            ' COMMON_OFF.
            myEnable = "False"
            myHostName = ""
            myDomainName = ""
            myDnsDomainAutoObtain = False.ToString()
            myDnsSearchDomainAutoObtain = COMMON_OFF
            myDnsServerAutoObtain = False.ToString()
            myIpv6DnsServerAutoObtain = COMMON_OFF
            myDynamicDnsSetting = False.ToString()
            myLlmnr = COMMON_OFF
            myDnsSearchDomainList = New CDnsSearchDomainList()
            myDNSServerList = New CDNSServerList()
            myDNSIpv6ServerList = New CDNSIpv6ServerList()
        End Sub

        ''' <summary>
        ''' Strings are shared by reference, which is harmless because strings are immutable. The
        ''' three lists are replaced by their own Copy results, so adding to or removing from a list
        ''' on the copy leaves this object's lists untouched.
        ''' </summary>
        Public Function Copy() As CDns
            Dim objInfo As New CDns()
            With objInfo
                .Enable = Enable
                .HostName = HostName
                .DomainName = DomainName
                .DnsDomainAutoObtain = DnsDomainAutoObtain
                .DnsSearchDomainAutoObtain = DnsSearchDomainAutoObtain
                .DnsServerAutoObtain = DnsServerAutoObtain
                .Ipv6DnsServerAutoObtain = Ipv6DnsServerAutoObtain
                .DynamicDnsSetting = DynamicDnsSetting
                .Llmnr = Llmnr
                .DnsSearchDomainList = DnsSearchDomainList.Copy()
                .DNSServerList = DNSServerList.Copy()
                .DNSIpv6ServerList = DNSIpv6ServerList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the nine strings ordinally and then the three lists, returning False at the
        ''' first mismatch. Flags are compared as text, so "False" and "false" differ even though
        ''' CBool reads both as False. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDns) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If HostName.Equals(.HostName) = False Then
                    Return False
                End If
                If DomainName.Equals(.DomainName) = False Then
                    Return False
                End If
                If DnsDomainAutoObtain.Equals(.DnsDomainAutoObtain) = False Then
                    Return False
                End If
                If DnsSearchDomainAutoObtain.Equals(.DnsSearchDomainAutoObtain) = False Then
                    Return False
                End If
                If DnsServerAutoObtain.Equals(.DnsServerAutoObtain) = False Then
                    Return False
                End If
                If Ipv6DnsServerAutoObtain.Equals(.Ipv6DnsServerAutoObtain) = False Then
                    Return False
                End If
                If DynamicDnsSetting.Equals(.DynamicDnsSetting) = False Then
                    Return False
                End If
                If Llmnr.Equals(.Llmnr) = False Then
                    Return False
                End If
                If DnsSearchDomainList.Equals(.DnsSearchDomainList) = False Then
                    Return False
                End If
                If DNSServerList.Equals(.DNSServerList) = False Then
                    Return False
                End If
                ' The IPv6 list is compared by position, so the same servers in another order make
                ' the whole CDns unequal.
                If DNSIpv6ServerList.Equals(.DNSIpv6ServerList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' Derived from the stored text and not serialized. CBool accepts "True"/"False" in any
        ''' case and numeric text ("0" is False, "1" is True). It throws InvalidCastException for
        ''' text such as "On" or an empty string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDnsDomainAutoObtain() As Boolean
            Get
                Return CBool(myDnsDomainAutoObtain)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", the same form the constructor uses, so the value
                ' round-trips through CBool.
                myDnsDomainAutoObtain = Value.ToString()
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDnsServerAutoObtain() As Boolean
            Get
                ' Uses the same CBool conversion as IsDnsDomainAutoObtain, so a stored "On" would
                ' throw here.
                Return CBool(myDnsServerAutoObtain)
            End Get
            Set(ByVal Value As Boolean)
                myDnsServerAutoObtain = Value.ToString()
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsDynamicDnsSetting() As Boolean
            Get
                Return CBool(myDynamicDnsSetting)
            End Get
            Set(ByVal Value As Boolean)
                myDynamicDnsSetting = Value.ToString()
            End Set
        End Property
        ''' <summary>
        ''' Unlike the CBool-based properties, only the exact text "On" reads as True; "on", "Off"
        ''' or anything else reads as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDnsSearchDomainAutoObtain() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty stored value is replaced by "Off"
                ' in the field. A later Equals or serialization then sees "Off" where it
                ' previously saw "".
                If myDnsSearchDomainAutoObtain Is Nothing OrElse myDnsSearchDomainAutoObtain.Length = 0 Then
                    myDnsSearchDomainAutoObtain = COMMON_OFF
                End If
                If myDnsSearchDomainAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myDnsSearchDomainAutoObtain = COMMON_ON
                Else
                    myDnsSearchDomainAutoObtain = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsIpv6DnsServerAutoObtain() As Boolean
            Get
                ' Same normalization as the search-domain flag, so after this step the field is
                ' neither Nothing nor empty.
                If myIpv6DnsServerAutoObtain Is Nothing OrElse myIpv6DnsServerAutoObtain.Length = 0 Then
                    myIpv6DnsServerAutoObtain = COMMON_OFF
                End If
                If myIpv6DnsServerAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myIpv6DnsServerAutoObtain = COMMON_ON
                Else
                    myIpv6DnsServerAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same On/Off handling as IsIpv6DnsServerAutoObtain, including rewriting an empty or
        ''' Nothing field to "Off" on read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLlmnr() As Boolean
            Get
                If myLlmnr Is Nothing OrElse myLlmnr.Length = 0 Then
                    myLlmnr = COMMON_OFF
                End If
                If myLlmnr.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only the canonical "On" or "Off".
                If Value Then
                    myLlmnr = COMMON_ON
                Else
                    myLlmnr = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
