' Reads a device's sysName, sysLocation, boot-protocol mode, gateway and subnet over SNMP, using
' its own enterprise OID subtree behind IGetSysNameSetting. SetRequest prepares the GET list.
' OnGetIpResponse takes the returned variables, stores each recognised value in a private field
' and sets Result, and the properties read those fields afterwards. IsBootProtocolAuto is a
' true/false view of the stored boot-protocol integer. IPv6 requests are not offered:
' SupportIpv6Request is False, SetRequestForV6 adds nothing and the IPv6 setters discard their
' value.
Imports DRADEVIO.bt.psda.Core.Library.Logger
Imports Lextm.SharpSnmpLib

Public Class CGetSysNameSettingTigris
    Implements IGetSysNameSetting

    ''' <summary>
    ''' False after a missing or empty response and True after a full pass over one. An exception in
    ''' that pass leaves the earlier value in place.
    ''' </summary>
    Private m_Result As Boolean

    ''' <summary>
    ''' None of these fields is reset between responses, so an OID absent from a later response
    ''' keeps its earlier value.
    ''' </summary>
    Private m_getSysOID As String
    Private m_getSysName As String
    Private m_getSysLocation As String
    Private m_getSubnet As String
    Private m_getGateway As String
    ''' <summary>
    ''' Raw boot-protocol integer as received; 0 reads as manual and any other value as automatic.
    ''' </summary>
    Private m_getBootProtocolEnable As Integer
    Private m_getIpVersion As Integer
    Private m_getIpV6Auto As Integer
    Private m_getIpV6Local As String
    Private m_getIpV6Global As String
    Private m_getIpV6Router As String
    Private m_getIpV6Prefix As Integer


    ''' <summary>
    ''' IsBootProtocolAuto writes exactly these two values. On reading, anything but 0 counts as
    ''' automatic.
    ''' </summary>
    Private Const BOOT_PROTOCOL_AUTO As Integer = 2
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 0


    ' SNMP Object
    Private Const mltNetTcpipUseBootProtocol As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6"

#Region "Function"

    ''' <summary>
    ''' Clears the caller's list first, so only these five identifiers are sent, each without a
    ''' value as a GET needs. A Nothing list throws at Clear.
    ''' </summary>
    Public Sub SetRequest(ByRef variables As List(Of Variable)) Implements IGetSysNameSetting.SetRequest
        variables.Clear()

        ' SysName
        Dim oId As New ObjectIdentifier("1.3.6.1.2.1.1.5.0")
        Dim variable As New Variable(oId)
        variables.Add(variable)

        ' SysLocation
        oId = New ObjectIdentifier("1.3.6.1.2.1.1.6.0")
        variable = New Variable(oId)
        variables.Add(variable)

        ' Boot Protocol
        oId = New ObjectIdentifier(mltNetTcpipUseBootProtocol + ".1")
        ' The boot-protocol OID is the column constant plus ".1", which gives the same
        ' ...1.1.1.6.1 text that OnGetIpResponse tests for.
        variable = New Variable(oId)
        variables.Add(variable)

        ' Gateway
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1")
        ' Gateway and subnet are written as full literal strings, and OnGetIpResponse compares
        ' against identical literals. Changing the row index means editing both places.
        variable = New Variable(oId)
        variables.Add(variable)

        ' Subnet
        oId = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1")
        variable = New Variable(oId)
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
    ''' Dispatches on the exact text of each variable's OID. The response order does not matter, and
    ''' a duplicated OID leaves its last value.
    ''' </summary>
    Public Sub OnGetIpResponse(ByVal variables As IList(Of Variable)) Implements IGetSysNameSetting.OnGetIpResponse

        ' An empty or missing response sets Result to False and returns before any field changes.
        If variables Is Nothing OrElse variables.Count = 0 Then
            m_Result = False
            Return
        End If

        Dim oid As String
        For i As Integer = 0 To variables.Count - 1

            oid = variables(i).Id.ToString

            ' The text fields take Data.ToString() as is. The boot-protocol branch runs that text
            ' through Convert.ToInt32, which throws on non-numeric data. SysOID is filled only if
            ' the response happens to include 1.3.6.1.2.1.1.2.0, since SetRequest does not list
            ' it.
            If oid = "1.3.6.1.2.1.1.5.0" Then
                ' sysName
                m_getSysName = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.2.1.1.6.0" Then
                ' sysLocation
                m_getSysLocation = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1" Then
                ' Subnet Index Subtype
                m_getSubnet = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1" Then
                ' Gateway Index Subtype
                m_getGateway = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6.1" Then
                'Boot Protocol Enable
                m_getBootProtocolEnable = Convert.ToInt32(variables(i).Data.ToString)

            ElseIf oid = "1.3.6.1.2.1.1.2.0" Then
                ' Sys OID
                m_getSysOID = variables(i).Data.ToString()
            Else
                ' Unrecognised OIDs, including a known column with another row index, are just
                ' printed to debug output.
                Debug.WriteLine(variables(i).Data.ToString())
            End If
        Next

        ' Only says the loop completed. A response missing some requested OIDs still sets True.
        m_Result = True

    End Sub

#End Region

#Region "Protocol parametr"

    ''' <summary>
    ''' Holds the same integer IsBootProtocolAuto reads and writes, so a change through either
    ''' property shows in both.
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
    ''' Getter: 0 gives False and any other value gives True, for example 2. Setter: True stores 2
    ''' and False stores 0, so writing back what was read can replace a device value such as 1 with
    ''' 2.
    ''' </summary>
    Public Property IsBootProtocolAuto() As Boolean Implements IGetSysNameSetting.IsBootProtocolAuto
        Get
            Select Case m_getBootProtocolEnable
                Case BOOT_PROTOCOL_MANUAL
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)

            If value Then
                m_getBootProtocolEnable = BOOT_PROTOCOL_AUTO
            Else
                m_getBootProtocolEnable = BOOT_PROTOCOL_MANUAL
            End If

        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the stored IP version is 3, and the setter has no effect.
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
    ''' The IPv6 getters return their stored fields, and every IPv6 setter here ignores its value.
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
    ''' Returns True only when the stored auto flag equals 1.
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
    ''' Does not clear or fill the list, so the caller's list is unchanged.
    ''' </summary>
    Public Sub SetRequestForV6(ByRef variables As List(Of Variable)) Implements IGetSysNameSetting.SetRequestForV6
        'Not support Ipv6
    End Sub

#End Region

    ''' <summary>
    ''' Returns False, consistent with SetRequestForV6 adding nothing.
    ''' </summary>
    Public ReadOnly Property SupportIpv6Request As Boolean Implements IGetSysNameSetting.SupportIpv6Request
        Get
            Return False
        End Get
    End Property

End Class
