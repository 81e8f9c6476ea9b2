' Reads a device's sysName, sysLocation, boot-protocol mode, gateway and subnet over SNMP through
' the IGetSysNameSetting interface. SetRequest fills the caller's list with the OIDs for a GET.
' The response variables then go to OnGetIpResponse, which copies each recognised value into a
' private m_get field and sets Result. The properties expose those fields afterwards, and
' BootProtocolEnable and IsBootProtocolAuto are two views of the same stored integer. On the IPv6
' side, SupportIpv6Request is False, SetRequestForV6 adds nothing and the IPv6 setters discard
' their value.
Imports DRADEVIO.bt.psda.Core.Library.Logger
Imports Lextm.SharpSnmpLib

Public Class CGetSysNameSettingNDL
    Implements IGetSysNameSetting

    ''' <summary>
    ''' Set False by OnGetIpResponse on a missing or empty response and True once it has walked
    ''' every variable. If a conversion in that loop throws, it keeps whatever value it had before.
    ''' </summary>
    Private m_Result As Boolean

    ''' <summary>
    ''' These fields are never cleared between calls, so a value the device leaves out of a later
    ''' response still shows the earlier one.
    ''' </summary>
    Private m_getSysOID As String
    Private m_getSysName As String
    Private m_getSysLocation As String
    Private m_getSubnet As String
    Private m_getGateway As String
    ''' <summary>
    ''' Raw boot-protocol integer from the device. IsBootProtocolAuto treats 0 as manual and any
    ''' other value as automatic.
    ''' </summary>
    Private m_getBootProtocolEnable As Integer
    Private m_getIpVersion As Integer
    Private m_getIpV6Auto As Integer
    Private m_getIpV6Local As String
    Private m_getIpV6Global As String
    Private m_getIpV6Router As String
    Private m_getIpV6Prefix As Integer


    ''' <summary>
    ''' These are the values IsBootProtocolAuto writes back. Reading treats only 0 as manual, so a
    ''' device value such as 1 also reads as automatic.
    ''' </summary>
    Private Const BOOT_PROTOCOL_AUTO As Integer = 2
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 0

    ' SNMP Object
    Private Const mltNetTcpipUseBootProtocol As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6"
    Private Const mltNetTcpipBootProtocolEnable As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.7"

    ''' <summary>
    ''' These are column OIDs without the row index. SetRequest appends .1 to them, but
    ''' OnGetIpResponse compares against full literal strings, so a change here must be made in both
    ''' places.
    ''' </summary>
    Private Const mltNetTcpipAddress As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.3"
    Private Const mltNetTcpipSubnet As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4"
    Private Const mltNetTcpipGateway As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5"

#Region "Function"

    ''' <summary>
    ''' Empties the caller's list and refills it with five value-less variables, since a GET carries
    ''' only identifiers. A Nothing list fails at Clear with NullReferenceException.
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
        ' Example: the boot-protocol column plus ".1" becomes the ...1.1.1.6.1 string that the
        ' boot-protocol branch of OnGetIpResponse matches.
        variable = New Variable(oId)
        variables.Add(variable)

        ' Gateway
        oId = New ObjectIdentifier(mltNetTcpipGateway + ".1")
        variable = New Variable(oId)
        variables.Add(variable)

        ' Subnet
        oId = New ObjectIdentifier(mltNetTcpipSubnet + ".1")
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
    ''' Matches each variable by the exact text of its OID, so the order of the response does not
    ''' matter and a repeated OID leaves its last value.
    ''' </summary>
    Public Sub OnGetIpResponse(ByVal variables As IList(Of Variable)) Implements IGetSysNameSetting.OnGetIpResponse

        ' A missing or empty response marks the read as failed and leaves every stored field
        ' untouched.
        If variables Is Nothing OrElse variables.Count = 0 Then
            m_Result = False
            Return
        End If

        Dim oid As String
        For i As Integer = 0 To variables.Count - 1

            oid = variables(i).Id.ToString

            ' Text values come from Data.ToString(). The boot-protocol branch parses that text
            ' with Convert.ToInt32, which throws on non-numeric data. The sysObjectID branch fills
            ' SysOID only when a response carries 1.3.6.1.2.1.1.2.0, which this SetRequest does
            ' not list.
            If oid = "1.3.6.1.2.1.1.5.0" Then
                ' sysName
                m_getSysName = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.2.1.1.6.0" Then
                ' sysLocation
                m_getSysLocation = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4.1" Then
                ' Subnet Index Subtype
                m_getSubnet = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5.1" Then
                ' Gateway Index Subtype
                m_getGateway = variables(i).Data.ToString()

            ElseIf oid = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6.1" Then
                'Boot Protocol Enable
                m_getBootProtocolEnable = Convert.ToInt32(variables(i).Data.ToString)

            ElseIf oid = "1.3.6.1.2.1.1.2.0" Then
                ' Sys OID
                m_getSysOID = variables(i).Data.ToString()
            Else
                ' Any other OID, including a requested column with a different row index, is only
                ' written to debug output.
                Debug.WriteLine(variables(i).Data.ToString())
            End If
        Next

        ' True means the loop finished without an exception, not that every requested OID was
        ' present.
        m_Result = True

    End Sub

#End Region

#Region "Protocol parametr"

    ''' <summary>
    ''' Holds the raw integer as read or as last written, and writing it also changes what
    ''' IsBootProtocolAuto reports.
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
    ''' Getter: 0 gives False and anything else gives True, for example 2 or 1. Setter: True stores
    ''' 2 and False stores 0, so a read-and-write round trip turns any non-zero device value into 2.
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
    ''' Returns True only when the stored IP version equals 3, and the setter discards its value.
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
    ''' The IPv6 getters return their stored fields as they are, and none of the IPv6 setters here
    ''' keep the value given to them.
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
    ''' Returns True only when the stored auto flag is exactly 1.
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
    ''' Leaves the list as passed, not even cleared, so the caller keeps its previous contents.
    ''' </summary>
    Public Sub SetRequestForV6(ByRef variables As List(Of Variable)) Implements IGetSysNameSetting.SetRequestForV6
        'Not support Ipv6
    End Sub

#End Region

    ''' <summary>
    ''' Returns False here, in line with SetRequestForV6 adding no variables.
    ''' </summary>
    Public ReadOnly Property SupportIpv6Request As Boolean Implements IGetSysNameSetting.SupportIpv6Request
        Get
            Return False
        End Get
    End Property

End Class
