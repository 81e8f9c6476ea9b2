' Reads a device's name, location and IPv4 settings over SNMP in two steps. SetRequest fills a
' caller-owned list with the OIDs to fetch. The caller sends that list, then passes the reply to
' OnGetIpResponse, which sorts each returned variable into a field by its exact OID string. The
' properties then expose those fields, and IsBootProtocolAuto turns the stored integer into a
' yes/no value. The IPv6 members belong to the shared interface; SupportIpv6Request reports False.
Imports Lextm.SharpSnmpLib

Public Class CGetSysNameSettingTss2
    Implements IGetSysNameSetting

    ''' <summary>
    ''' Becomes True once any non-empty reply has been walked, even if no OID in it matched; becomes
    ''' False when the reply is null or empty.
    ''' </summary>
    Private m_Result As Boolean
    Private m_getSysOID As String
    Private m_getSysName As String
    Private m_getSysLocation As String
    Private m_getSubnet As String
    Private m_getGateway As String
    ''' <summary>
    ''' Despite its name, this field is filled from the reply to the OID ending in .1.1.1.6.1, and
    ''' IsBootProtocolAuto reads and writes it.
    ''' </summary>
    Private m_getBootProtocolEnable As Integer
    Private m_getIpVersion As Integer
    Private m_getIpV6Auto As Integer
    Private m_getIpV6Local As String
    Private m_getIpV6Global As String
    Private m_getIpV6Router As String
    Private m_getIpV6Prefix As Integer

    ''' <summary>
    ''' The setter of IsBootProtocolAuto writes 2 or 0. The getter treats every nonzero value as
    ''' auto, so a device value of 1 or 29 also reads as True.
    ''' </summary>
    Private Const BOOT_PROTOCOL_AUTO As Integer = 2
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 0

    '6.2.46 MLタイプA / TCP/IP / TCP/IPパラメータテーブル
    '1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6.1 mltNetTcpipUseBootProtocol	INTEGER
    Private Const mltNetTcpipUseBootProtocol As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6"
    '1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.7.1 mltNetTcpipBootProtocolEnable	INTEGER
    Private Const mltNetTcpipBootProtocolEnable As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.7"
    '1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.3.1 mltNetTcpipAddress	IPアドレス	RO得
    Private Const mltNetTcpipAddress As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.3"
    '1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4.1 mltNetTcpipSubnet	IPアドレス	RO得
    Private Const mltNetTcpipSubnet As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4"
    '1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5.1 mltNetTcpipGateway	IPアドレス	RO得
    Private Const mltNetTcpipGateway As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5"

    ''' <summary>
    ''' The list is rebuilt in a fixed order: sysName, sysLocation, then the .6.1, .5.1 and .4.1
    ''' table instances. Each variable has no value, as a get request needs.
    ''' </summary>
    Public Sub SetRequest(ByRef variables As System.Collections.Generic.List(Of Lextm.SharpSnmpLib.Variable)) Implements IGetSysNameSetting.SetRequest
        ' Clearing first keeps repeated calls on the same list from piling up duplicate OIDs.
        variables.Clear()

        Dim id As Lextm.SharpSnmpLib.ObjectIdentifier
        Dim vari As Lextm.SharpSnmpLib.Variable

        '装置名（文字列、拡張MIB（KM-MIB）では最大61 文字）
        'sysNameは装置名τ9lN(默认值)。0Oに指定される文字列値である。
        id = New Lextm.SharpSnmpLib.ObjectIdentifier("1.3.6.1.2.1.1.5.0")
        vari = New Lextm.SharpSnmpLib.Variable(id)
        variables.Add(vari)
        id = New Lextm.SharpSnmpLib.ObjectIdentifier("1.3.6.1.2.1.1.6.0")
        vari = New Lextm.SharpSnmpLib.Variable(id)
        variables.Add(vari)

        ' This instance is the one OnGetIpResponse converts to an integer and stores as the boot
        ' protocol value.
        id = New Lextm.SharpSnmpLib.ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6.1")
        vari = New Lextm.SharpSnmpLib.Variable(id)
        variables.Add(vari)

        id = New Lextm.SharpSnmpLib.ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5.1")
        vari = New Lextm.SharpSnmpLib.Variable(id)
        variables.Add(vari)

        id = New Lextm.SharpSnmpLib.ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4.1")
        vari = New Lextm.SharpSnmpLib.Variable(id)
        variables.Add(vari)
    End Sub

    '取得結果
    Property Result() As Boolean Implements IGetSysNameSetting.Result
        Get
            Return m_Result
        End Get
        Set(ByVal value As Boolean)
            m_Result = value
        End Set
    End Property


    '取得結果のセット
    Public Sub OnGetIpResponse(ByVal variables As System.Collections.Generic.IList(Of Lextm.SharpSnmpLib.Variable)) Implements IGetSysNameSetting.OnGetIpResponse
        ' On a null or empty reply, every field keeps whatever value it held before.
        If ((variables Is Nothing) OrElse (variables.Count = 0)) Then
            m_Result = False
        Else
            ' Matching is by exact dotted text, so the order of variables doesn't matter. If one
            ' OID appears twice, the later entry overwrites the earlier one.
            For i As Integer = 0 To variables.Count - 1
                Dim sID As String = variables(i).Id.ToString
                If sID = "1.3.6.1.2.1.1.5.0" Then
                    m_getSysName = variables(i).Data.ToString
                ElseIf sID = "1.3.6.1.2.1.1.6.0" Then
                    m_getSysLocation = variables(i).Data.ToString
                ElseIf sID = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4.1" Then
                    m_getSubnet = variables(i).Data.ToString
                ElseIf sID = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5.1" Then
                    m_getGateway = variables(i).Data.ToString
                ElseIf sID = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6.1" Then
                    ' Convert.ToInt32 throws if the returned text isn't an integer. The exception
                    ' leaves this method and m_Result stays unchanged, but fields already set
                    ' earlier in the loop keep their new values.
                    m_getBootProtocolEnable = Convert.ToInt32(variables(i).Data.ToString)
                ElseIf sID = "1.3.6.1.2.1.1.2.0" Then
                    m_getSysOID = variables(i).Data.ToString
                Else
                    ' Any OID not listed above is only written to debug output and is otherwise
                    ' ignored.
                    Debug.WriteLine(variables(i).Data.ToString)
                End If
            Next
            m_Result = True
        End If
    End Sub

#Region "v4ｽｷｬﾝ用"

    'BootProtocolEnable
    Public Property BootProtocolEnable() As Integer Implements IGetSysNameSetting.BootProtocolEnable
        Get
            Return m_getBootProtocolEnable
        End Get
        Set(ByVal value As Integer)
            m_getBootProtocolEnable = value
        End Set
    End Property
    'Gateway
    Public Property Gateway() As String Implements IGetSysNameSetting.Gateway
        Get
            Return m_getGateway
        End Get
        Set(ByVal value As String)
            m_getGateway = value
        End Set
    End Property
    'Subnet
    Public Property Subnet() As String Implements IGetSysNameSetting.Subnet
        Get
            Return m_getSubnet
        End Get
        Set(ByVal value As String)
            m_getSubnet = value
        End Set
    End Property
    'SysLocation
    Public Property SysLocation() As String Implements IGetSysNameSetting.SysLocation
        Get
            Return m_getSysLocation
        End Get
        Set(ByVal value As String)
            m_getSysLocation = value
        End Set
    End Property
    'SysName
    Public Property SysName() As String Implements IGetSysNameSetting.SysName
        Get
            Return m_getSysName
        End Get
        Set(ByVal value As String)
            m_getSysName = value
        End Set
    End Property
    'sysOID
    Public Property SysOID() As String Implements IGetSysNameSetting.SysOID
        Get
            Return m_getSysOID
        End Get
        Set(ByVal value As String)
            m_getSysOID = value
        End Set
    End Property

    ''' <summary>
    ''' Example: a stored 0 gives False, while 2 or 29 gives True. Setting True stores 2 and setting
    ''' False stores 0, whatever value the device reported.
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

#Region "未使用"
    Public Property EnableIpv6() As Boolean Implements IGetSysNameSetting.EnableIpv6
        Get
            If (m_getIpVersion = 3) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Property IpV6Global() As String Implements IGetSysNameSetting.IpV6Global
        Get
            Return m_getIpV6Global
        End Get
        Set(ByVal value As String)
        End Set
    End Property


    Public Property Ipv6Local() As String Implements IGetSysNameSetting.Ipv6Local
        Get
            Return m_getIpV6Local
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property Ipv6Prefix() As Integer Implements IGetSysNameSetting.Ipv6Prefix
        Get
            Return m_getIpV6Prefix
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property Ipv6Router() As String Implements IGetSysNameSetting.Ipv6Router
        Get
            Return m_getIpV6Router
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property IsIpv6Auto() As Boolean Implements IGetSysNameSetting.IsIpv6Auto
        Get
            If (m_getIpV6Auto = 1) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Sub SetRequestForV6(ByRef variables As System.Collections.Generic.List(Of Lextm.SharpSnmpLib.Variable)) Implements IGetSysNameSetting.SetRequestForV6
    End Sub
#End Region

    ''' <summary>
    ''' Fixed at False for this device type.
    ''' </summary>
    Public ReadOnly Property SupportIpv6Request() As Boolean Implements IGetSysNameSetting.SupportIpv6Request
        Get
            Return False
        End Get
    End Property

#End Region

End Class
