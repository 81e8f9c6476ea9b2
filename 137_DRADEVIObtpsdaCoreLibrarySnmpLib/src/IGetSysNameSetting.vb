Imports Lextm.SharpSnmpLib

''' <summary>
''' SNMP interface to get system name / IP address settings
''' </summary>
Public Interface IGetSysNameSetting

    ''' <summary>
    ''' Set SNMP get request for IPv4. 
    ''' </summary>
    ''' <param name="variables">Variables to get</param>
    Sub SetRequest(ByRef variables As List(Of Variable))

    ''' <summary>
    ''' Set SNMP get request for IPv6
    ''' </summary>
    ''' <param name="variables">Variables to get</param>
    Sub SetRequestForV6(ByRef variables As List(Of Variable))


    ''' <summary>
    ''' SNMP response handling function for V4
    ''' </summary>
    ''' <param name="variables">Variables from response</param>
    Sub OnGetIpResponse(ByVal variables As System.Collections.Generic.IList(Of Variable))

    ''' <summary>
    ''' Result status
    ''' </summary>
    Property Result() As Boolean

    ''' <summary>
    ''' Read-only flag that callers can check before using SetRequestForV6.
    ''' </summary>
    ReadOnly Property SupportIpv6Request() As Boolean

    Property SysOID() As String
    Property SysName() As String
    Property SysLocation() As String

    Property Subnet() As String
    Property Gateway() As String
    ''' <summary>
    ''' The boot protocol is exposed both as a raw Integer and as a Boolean; the contract does not
    ''' tie them together.
    ''' </summary>
    Property BootProtocolEnable() As Integer
    Property IsBootProtocolAuto() As Boolean

    '---- IPv6 specific settings
    Property EnableIpv6() As Boolean
    ''' <summary>
    ''' IPv6 values are kept as strings and an Integer prefix, separate from the IPv4 Subnet and
    ''' Gateway above.
    ''' </summary>
    Property IsIpv6Auto() As Boolean
    Property IpV6Global() As String
    Property Ipv6Local() As String
    Property Ipv6Router() As String

    Property Ipv6Prefix() As Integer

End Interface
