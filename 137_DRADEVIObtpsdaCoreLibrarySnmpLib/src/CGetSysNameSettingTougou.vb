' Reads a device's SNMP identity and IPv4 settings and, through a second request, its IPv6
' settings, logging each requested OID and each stored value through CLogger. SetRequest builds
' the IPv4 GET list and SetRequestForV6 builds the IPv6 one. OnGetIpResponse recognises the OIDs
' of both lists, so either response can be passed to it. The fields are never cleared, which means
' running it on both responses one after the other leaves all values available. The boot-protocol
' value is treated as a bit field: IsBootProtocolAuto tests and changes only bits 2 and 3 and
' keeps the other bits.
Imports DRADEVIO.bt.psda.Core.Library.Logger
Imports Lextm.SharpSnmpLib

Public Class CGetSysNameSettingTougou
    Implements IGetSysNameSetting

    ''' <summary>
    ''' False after a missing or empty response and True after a completed pass. An exception during
    ''' the pass keeps the previous value.
    ''' </summary>
    Private m_Result As Boolean

    ''' <summary>
    ''' The fields persist across calls, so the IPv4 and IPv6 results from two separate responses
    ''' both stay readable.
    ''' </summary>
    Private m_getSysOID As String
    Private m_getSysName As String
    Private m_getSysLocation As String
    Private m_getSubnet As String
    Private m_getGateway As String
    ''' <summary>
    ''' Boot-protocol value from the device, handled as a byte-sized bit field by
    ''' IsBootProtocolAuto. A value outside 0 to 255 makes that property throw OverflowException.
    ''' </summary>
    Private m_getBootProtocolEnable As Integer
    ''' <summary>
    ''' Set only from the IP-version OID in the IPv6 request. EnableIpv6 compares it with 3.
    ''' </summary>
    Private m_getIpVersion As Integer
    Private m_getIpV6Auto As Integer
    Private m_getIpV6Local As String
    Private m_getIpV6Global As String
    Private m_getIpV6Router As String
    Private m_getIpV6Prefix As Integer


    ''' <summary>
    ''' 29 is binary 11101, with bits 2 and 3 set, and 17 is 10001, with both clear. These are the
    ''' two patterns IsBootProtocolAuto distinguishes.
    ''' </summary>
    Private Const BOOT_PROTOCOL_AUTO As Integer = 29
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 17


#Region "Function"

    ''' <summary>
    ''' Clears the caller's list and adds five value-less identifiers for a GET, logging each one. A
    ''' Nothing list throws at Clear.
    ''' </summary>
    Public Sub SetRequest(ByRef variables As List(Of Variable)) Implements IGetSysNameSetting.SetRequest
        variables.Clear()

        ' SysName
        Dim oId As New ObjectIdentifier("1.3.6.1.2.1.1.5.0")
        Dim variable As New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequest() OID : 1.3.6.1.2.1.1.5.0")
        variables.Add(variable)

        ' SysLocation
        oId = New ObjectIdentifier("1.3.6.1.2.1.1.6.0")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequest() OID : 1.3.6.1.2.1.1.6.0")
        variables.Add(variable)

        ' Boot Protocol
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7.1")
        ' The boot-protocol OID here ends in column 7, and the boot-protocol branch of
        ' OnGetIpResponse matches the same ...1.1.1.7.1 text.
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequest() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7.1")
        variables.Add(variable)

        ' Gateway
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequest() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1")
        variables.Add(variable)

        ' Subnet
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequest() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1")
        variables.Add(variable)


    End Sub

#End Region

#Region "Property"

    ''' <summary>Result of get request</summary>
    Public Property Result() As Boolean Implements IGetSysNameSetting.Result
        Get
            Return m_Result
        End Get
        Set(ByVal value As Boolean)
            m_Result = value
        End Set
    End Property


#End Region

#Region "-ProcessResponse-"

    ''' <summary>
    ''' Matches each variable by the exact text of its OID, stores the value and logs it. Order does
    ''' not matter, and a repeated OID keeps its last value.
    ''' </summary>
    Public Sub OnGetIpResponse(ByVal variables As IList(Of Variable)) Implements IGetSysNameSetting.OnGetIpResponse

        ' A missing or empty response marks failure and returns before any field or log is
        ' touched.
        If variables Is Nothing OrElse variables.Count = 0 Then
            m_Result = False
            Return
        End If

        Dim oid As String
        For i As Integer = 0 To variables.Count - 1

            oid = variables(i).Id.ToString

            ' String fields take Data.ToString() directly. The boot protocol, IP version, IPv6
            ' auto flag and prefix are parsed with Convert.ToInt32, which throws on non-numeric
            ' text and ends the pass early.
            If oid = "1.3.6.1.2.1.1.5.0" Then
                ' sysName
                m_getSysName = variables(i).Data.ToString()
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getSysName : " + m_getSysName)

            ElseIf oid = "1.3.6.1.2.1.1.6.0" Then
                ' sysLocation
                m_getSysLocation = variables(i).Data.ToString()
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getSysLocation : " + m_getSysLocation)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1" Then
                ' Subnet Index Subtype
                m_getSubnet = variables(i).Data.ToString()
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getSubnet : " + m_getSubnet)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1" Then
                ' Gateway Index Subtype
                m_getGateway = variables(i).Data.ToString()
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getGateway : " + m_getGateway)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7.1" Then
                'Boot Protocol Enable
                m_getBootProtocolEnable = Convert.ToInt32(variables(i).Data.ToString)
                ' Logged with & because the value is an Integer.
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getBootProtocolEnable : " & m_getBootProtocolEnable)


            ElseIf oid = "1.3.6.1.2.1.1.2.0" Then
                ' Sys OID
                m_getSysOID = variables(i).Data.ToString()
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getSysOID : " + m_getSysOID)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.3.0" Then
                ' IP version
                m_getIpVersion = Convert.ToInt32(variables(i).Data.ToString())
                ' Example: a response value of "3" stores 3, which makes EnableIpv6 return True.
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getIpVersion : " & m_getIpVersion)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.2.1" Then
                ' Auto config
                m_getIpV6Auto = Convert.ToInt32(variables(i).Data.ToString())
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getIpV6Auto : " & m_getIpV6Auto)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.3.1" Then
                ' ipv6 Global
                m_getIpV6Global = IPUtility.ByteArrayToIpV6String(variables(i).Data.ToBytes())
                ' The IPv6 addresses are converted from the value's Data.ToBytes() by
                ' IPUtility.ByteArrayToIpV6String, not taken as text.
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getIpV6Global : " + m_getIpV6Global)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.4.1" Then
                ' ipv6 Local
                m_getIpV6Local = IPUtility.ByteArrayToIpV6String(variables(i).Data.ToBytes())
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getIpV6Local : " + m_getIpV6Local)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.5.1" Then
                ' ipv6 Route
                m_getIpV6Router = IPUtility.ByteArrayToIpV6String(variables(i).Data.ToBytes())
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getIpV6Router : " + m_getIpV6Router)

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.6.1" Then
                ' ipv6 Prefix
                m_getIpV6Prefix = Convert.ToInt32(variables(i).Data.ToString())
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() m_getIpV6Prefix : " & m_getIpV6Prefix)

            Else
                ' Unknown OIDs, including a known column with another row index, are written to
                ' debug output and the log only.
                Debug.WriteLine(variables(i).Data.ToString())
                CLogger.WriteLog("CSysNameSettingTougou OnGetIpResponse() Case Else variables(i).Data.ToString : " + variables(i).Data.ToString())

            End If

        Next

        ' True means every variable was handled without an exception, even if some requested OIDs
        ' were absent.
        m_Result = True

    End Sub

#End Region

#Region "Protocol parametr"

    ''' <summary>
    ''' This is the raw bit field. Writing it directly also changes what IsBootProtocolAuto reports.
    ''' </summary>
    Public Property BootProtocolEnable() As Integer Implements IGetSysNameSetting.BootProtocolEnable
        Get
            Return m_getBootProtocolEnable
        End Get
        Set(ByVal value As Integer)
            m_getBootProtocolEnable = value
        End Set
    End Property

    Public Property Gateway() As String Implements IGetSysNameSetting.Gateway
        Get
            Return m_getGateway
        End Get
        Set(ByVal value As String)
            m_getGateway = value
        End Set
    End Property

    Public Property Subnet() As String Implements IGetSysNameSetting.Subnet
        Get
            Return m_getSubnet
        End Get
        Set(ByVal value As String)
            m_getSubnet = value
        End Set
    End Property

    Public Property SysLocation() As String Implements IGetSysNameSetting.SysLocation
        Get
            Return m_getSysLocation
        End Get
        Set(ByVal value As String)
            m_getSysLocation = value
        End Set
    End Property

    Public Property SysName() As String Implements IGetSysNameSetting.SysName
        Get
            Return m_getSysName
        End Get
        Set(ByVal value As String)
            m_getSysName = value
        End Set
    End Property

    Public Property SysOID() As String Implements IGetSysNameSetting.SysOID
        Get
            Return m_getSysOID
        End Get
        Set(ByVal value As String)
            m_getSysOID = value
        End Set
    End Property

    ''' <summary>
    ''' Either bit 2 (value 4) or bit 3 (value 8) counts as automatic.
    ''' </summary>
    Public Property IsBootProtocolAuto() As Boolean Implements IGetSysNameSetting.IsBootProtocolAuto
        Get
            Dim bit_array(0) As Byte
            ' Convert.ToByte throws OverflowException for values outside 0 to 255, for example
            ' 256.
            bit_array(0) = Convert.ToByte(m_getBootProtocolEnable)
            Dim bits As New BitArray(bit_array)
            ' BitArray numbers bits from the least significant. Example: 29 has bits 0, 2, 3 and 4
            ' set, so it gives True. 17 has bits 0 and 4 set, so it gives False.
            Dim ret As Integer = If(bits.Get(2) OrElse bits.Get(3), 1, 0)
            If ret Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)

            ' Rebuilds the byte from the stored value so that every bit other than 2 and 3 is
            ' preserved.
            Dim bit_array(0) As Byte
            bit_array(0) = Convert.ToByte(m_getBootProtocolEnable)
            Dim bits As New BitArray(bit_array)

            ' True sets both bits and False clears both. Example: 17 becomes 29 when set to True,
            ' and 29 becomes 17 when set to False.
            If value Then
                bits.Set(2, True)
                bits.Set(3, True)
            Else
                bits.Set(2, False)
                bits.Set(3, False)
            End If

            Dim data As Byte
            ' CopyTo packs the eight bits back into the one-byte array in the same order, with bit
            ' 0 as the least significant.
            bits.CopyTo(bit_array, 0)
            data = bit_array(0)
            m_getBootProtocolEnable = data

        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the IP version read from the device is 3, and the setter has no
    ''' effect.
    ''' </summary>
    Public Property EnableIpv6() As Boolean Implements IGetSysNameSetting.EnableIpv6
        Get
            If m_getIpVersion = 3 Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            'Not use
        End Set
    End Property

    ''' <summary>
    ''' The IPv6 getters return what OnGetIpResponse stored, and their setters ignore the value
    ''' given.
    ''' </summary>
    Public Property IpV6Global() As String Implements IGetSysNameSetting.IpV6Global
        Get
            Return m_getIpV6Global
        End Get
        Set(ByVal value As String)
            'Not use
        End Set
    End Property

    Public Property Ipv6Local() As String Implements IGetSysNameSetting.Ipv6Local
        Get
            Return m_getIpV6Local
        End Get
        Set(ByVal value As String)
            'Not use
        End Set
    End Property

    Public Property Ipv6Prefix() As Integer Implements IGetSysNameSetting.Ipv6Prefix
        Get
            Return m_getIpV6Prefix
        End Get
        Set(ByVal value As Integer)
            'Not use
        End Set
    End Property

    Public Property Ipv6Router() As String Implements IGetSysNameSetting.Ipv6Router
        Get
            Return m_getIpV6Router
        End Get
        Set(ByVal value As String)
            'Not use
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the auto flag read from the device is exactly 1.
    ''' </summary>
    Public Property IsIpv6Auto() As Boolean Implements IGetSysNameSetting.IsIpv6Auto
        Get
            If m_getIpV6Auto = 1 Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            'Not use
        End Set
    End Property

    ''' <summary>
    ''' Replaces the list contents with six IPv6 identifiers that match the IPv6 branches of
    ''' OnGetIpResponse. This list is separate from the one SetRequest builds.
    ''' </summary>
    Public Sub SetRequestForV6(ByRef variables As List(Of Variable)) Implements IGetSysNameSetting.SetRequestForV6

        ' Clearing here drops any IPv4 OIDs from SetRequest, so the two lists must be sent as
        ' separate GETs.
        variables.Clear()

        ' IP Version
        Dim oId As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.3.0")
        Dim variable As New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequestForV6() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.3.0")
        variables.Add(variable)

        ' Auto
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.2.1")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequestForV6() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.2.1")
        variables.Add(variable)

        ' Global Address
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.3.1")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequestForV6() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.3.1")
        variables.Add(variable)

        ' Local Address
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.4.1")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequestForV6() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.4.1")
        variables.Add(variable)

        ' Router
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.5.1")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequestForV6() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.5.1")
        variables.Add(variable)

        ' Prefix
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.6.1")
        variable = New Variable(oId)
        CLogger.WriteLog("CSysNameSettingTougou SetRequestForV6() OID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.6.1")
        variables.Add(variable)

    End Sub

#End Region

    ''' <summary>
    ''' Returns True, in line with SetRequestForV6 building a non-empty request list.
    ''' </summary>
    Public ReadOnly Property SupportIpv6Request As Boolean Implements IGetSysNameSetting.SupportIpv6Request
        Get
            Return True
        End Get
    End Property

End Class
