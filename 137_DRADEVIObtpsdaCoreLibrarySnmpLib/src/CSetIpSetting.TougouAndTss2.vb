' Builds single-variable SNMP set requests that change a device's IPv4 address, subnet mask,
' default gateway and boot protocol. It does this in two ISetIpSetting implementations that differ
' only in their OID prefixes, boot protocol codes, how they read the boot protocol value, and
' whether they log. The target values are stored through the properties first, because the request
' methods read the private fields at the moment they build each Variable. SetIpRequest is driven
' by an index from 0 to SetCount minus 1, and GetItemName returns the label for the same index.
' Each request that builds a variable first clears the passed list, so the list holds exactly that
' one variable.
Option Explicit On

Imports System.Collections.Generic

Imports Lextm.SharpSnmpLib

Imports DRADEVIO.bt.psda

''' <summary>
''' Treats the boot protocol value as a bit field in which bits 2 and 3 mark automatic mode, and
''' logs every OID and value it puts into a request.
''' </summary>
Public Class CSetIpSettingTougou
    Implements ISetIpSetting
    Private m_Result As Boolean
    Private m_SysOID As String
    Private m_IP As String
    Private m_Subnet As String
    Private m_Gateway As String
    ''' <summary>
    ''' Read through CByte by IsBootProtocolAuto, so it must stay within 0 to 255 or both accessors
    ''' throw OverflowException.
    ''' </summary>
    Private m_BootProtocolEnable As Integer

    ''' <summary>
    ''' Matches the four indices 0 to 3 that SetIpRequest and GetItemName handle.
    ''' </summary>
    Private Const IP_SETTING_COUNT As Integer = 4
    ''' <summary>
    ''' 29 is binary 11101, so bits 2 and 3 are set and IsBootProtocolAuto reads it as automatic. 17
    ''' is binary 10001, so both bits are clear and it reads as manual.
    ''' </summary>
    Private Const BOOT_PROTOCOL_AUTO As Integer = 29
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 17

    Private Const OID_KM_IPADDRESS As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3"
    Private Const OID_KM_SUBNET As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4"
    Private Const OID_KM_GATEWAY As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5"
    Private Const OID_KM_BOOT_PROTOCOL_ENABLE As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7"

    ''' <summary>
    ''' Appended to each column OID to address instance 1. For example, the address OID becomes the
    ''' column OID followed by ".1".
    ''' </summary>
    Private Const sIfIndex As String = ".1"

    Public Property Result() As Boolean Implements ISetIpSetting.Result
        Get
            Return m_Result
        End Get
        Set(ByVal Value As Boolean)
            m_Result = Value
        End Set
    End Property
    Public Property BootProtocolEnable() As Integer Implements ISetIpSetting.BootProtocolEnable
        Get
            Return m_BootProtocolEnable
        End Get
        Set(ByVal Value As Integer)
            m_BootProtocolEnable = Value
        End Set
    End Property
    Public Property Gateway() As String Implements ISetIpSetting.Gateway
        Get
            Return m_Gateway
        End Get
        Set(ByVal Value As String)
            m_Gateway = Value
        End Set
    End Property
    Public Property Subnet() As String Implements ISetIpSetting.Subnet
        Get
            Return m_Subnet
        End Get
        Set(ByVal Value As String)
            m_Subnet = Value
        End Set
    End Property
    Public Property SysOID() As String Implements ISetIpSetting.SysOID
        Get
            Return m_SysOID
        End Get
        Set(ByVal Value As String)
            m_SysOID = Value
        End Set
    End Property
    Public Property IsBootProtocolAuto() As Boolean Implements ISetIpSetting.IsBootProtocolAuto
        Get
            ' BitArray numbers bits from the least significant bit of the single byte, so Get(2)
            ' and Get(3) test the values 4 and 8. Either bit alone is enough to report automatic
            ' mode.
            Dim ba As New System.Collections.BitArray(New Byte() {CByte(m_BootProtocolEnable)})
            If ba.Get(2) = True OrElse ba.Get(3) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            Dim b As Byte
            ' Only bits 2 and 3 are changed and all other bits are kept. For example, 17 with True
            ' becomes 17 Or 12 = 29, and 29 with False becomes 29 And Not 12 = 17. CopyTo then
            ' overwrites the single zero byte in c with the updated bits.
            Dim ba As New System.Collections.BitArray(New Byte() {CByte(m_BootProtocolEnable)})
            If Value = True Then
                ba.Set(2, True)
                ba.Set(3, True)
            Else
                ba.Set(2, False)
                ba.Set(3, False)
            End If
            Dim c As Byte() = New Byte() {b}
            ba.CopyTo(c, 0)
            m_BootProtocolEnable = c(0)
        End Set
    End Property
    ''' <summary>
    ''' Replaces the list contents with one Integer32 set of the fixed automatic code 29 on the boot
    ''' protocol OID. It ignores the stored BootProtocolEnable value.
    ''' </summary>
    Public Sub SetBootProtocolAutoRequest(ByRef variables As System.Collections.Generic.List(Of Lextm.SharpSnmpLib.Variable)) Implements ISetIpSetting.SetBootProtocolAutoRequest

        Dim Int32_ As Integer32
        Dim iod_ As ObjectIdentifier
        Dim Variable_ As Variable

        ' Both operands are strings, so + concatenates here just as & does.
        iod_ = New ObjectIdentifier(OID_KM_BOOT_PROTOCOL_ENABLE + sIfIndex)
        Int32_ = New Integer32(BOOT_PROTOCOL_AUTO)
        Variable_ = New Variable(iod_, Int32_)
        variables.Clear()
        variables.Add(Variable_)

        Logger.CLogger.WriteLog("CSetIpSettingTougou SetBootProtocolAutoRequest() variable  OID: " & OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex)
        Logger.CLogger.WriteLog("CSetIpSettingTougou SetBootProtocolAutoRequest() variable  Data: " & BOOT_PROTOCOL_AUTO)
    End Sub
    Public ReadOnly Property SetCount() As Integer Implements ISetIpSetting.SetCount
        Get
            Return IP_SETTING_COUNT
        End Get
    End Property
    Public Property IP() As String Implements ISetIpSetting.IP
        Get
            Return m_IP
        End Get
        Set(ByVal Value As String)
            m_IP = Value
        End Set
    End Property
    ''' <summary>
    ''' Replaces the list contents with the one variable chosen by index, reading the matching
    ''' stored field. Index 0 is the subnet mask, 1 the gateway, 2 the boot protocol and 3 the
    ''' address. The address string is passed as it is to the library's IP constructor.
    ''' </summary>
    Public Sub SetIpRequest(ByVal index As Integer, ByRef variables As System.Collections.Generic.List(Of Lextm.SharpSnmpLib.Variable)) Implements ISetIpSetting.SetIpRequest

        Dim Ip_ As IP '包含
        Dim iod_ As ObjectIdentifier '含まれる
        Dim Variable_ As Variable        '含まれる

        Dim Ip_1 As IP '包含
        Dim iod_1 As ObjectIdentifier  '含まれる
        Dim Variable_1 As Variable     '含まれる

        Dim Int32_ As Integer32 '包含
        Dim iod_2 As ObjectIdentifier '含まれる
        Dim Variable_2 As Variable        '含まれる

        Dim Ip_3 As IP '包含
        Dim iod_3 As ObjectIdentifier  '含まれる
        Dim Variable_3 As Variable     '含まれる


        ' Any index outside 0 to 3 matches no case, so the list is left exactly as the caller
        ' passed it and nothing is logged.
        Select Case (index)
            Case 0
                System.Diagnostics.Debug.WriteLine("Set Subnet")
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() SubnetMask >>")
                iod_ = New ObjectIdentifier(OID_KM_SUBNET + sIfIndex)
                Ip_ = New IP(m_Subnet)
                Variable_ = New Variable(iod_, Ip_)
                variables.Clear()
                variables.Add(Variable_)
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  OID: " & OID_KM_SUBNET & sIfIndex)
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  Data: " & m_Subnet)

            Case 1
                System.Diagnostics.Debug.WriteLine("Set Gateway")
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() Gateway >>")
                iod_1 = New ObjectIdentifier(OID_KM_GATEWAY + sIfIndex)
                Ip_1 = New IP(m_Gateway)
                Variable_1 = New Variable(iod_1, Ip_1)
                variables.Clear()
                variables.Add(Variable_1)
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  OID: " & OID_KM_GATEWAY & sIfIndex)
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  Data: " & m_Gateway)

            Case 2
                System.Diagnostics.Debug.WriteLine("Set BootProtocl")
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() BootProtocl >>")
                iod_2 = New ObjectIdentifier(OID_KM_BOOT_PROTOCOL_ENABLE + sIfIndex)
                ' Always sends the manual code 17 rather than the stored BootProtocolEnable value,
                ' so this step switches the device to manual mode.
                Int32_ = New Integer32(BOOT_PROTOCOL_MANUAL)
                Variable_2 = New Variable(iod_2, Int32_)
                variables.Clear()
                variables.Add(Variable_2)
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  OID: " & OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex)
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  Data: " & BOOT_PROTOCOL_MANUAL)

            Case 3
                System.Diagnostics.Debug.WriteLine("Set IP")
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() IP >>")
                ' The address is set last in the index order, after the subnet, gateway and manual
                ' boot protocol steps.
                iod_3 = New ObjectIdentifier(OID_KM_IPADDRESS & sIfIndex)
                Ip_3 = New IP(m_IP)
                Variable_3 = New Variable(iod_3, Ip_3)
                variables.Clear()
                variables.Add(Variable_3)

                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  OID: " & OID_KM_IPADDRESS & sIfIndex)
                Logger.CLogger.WriteLog("CSetIpSettingTougou SetIpRequest() variable  Data: " & m_IP)

        End Select
    End Sub
    ''' <summary>
    ''' Returns the label for the same index that SetIpRequest uses, and an empty string for any
    ''' other index.
    ''' </summary>
    Public Function GetItemName(ByVal index As Integer) As String Implements ISetIpSetting.GetItemName
        Select Case (index)
            Case 0
                Return "Subnet"
            Case 1
                Return "Gateway"
            Case 2
                Return "BootProtocl"
            Case 3
                Return "IPv4"
            Case Else
                Return ""
        End Select
    End Function
End Class
''' <summary>
''' Uses the same four-step request order as the class above, but with its own OID prefix, plain
''' boot protocol codes 2 and 0, and no logging.
''' </summary>
Public Class CSetIpSettingTss2
    Implements ISetIpSetting
    Private m_Result As Boolean
    Private m_SysOID As String
    Private m_IP As String
    Private m_Subnet As String
    Private m_Gateway As String
    Private m_BootProtocolEnable As Integer

    Private Const IP_SETTING_COUNT As Integer = 4
    ''' <summary>
    ''' These are whole values, not bit flags: 2 is written for automatic mode and 0 for manual
    ''' mode.
    ''' </summary>
    Private Const BOOT_PROTOCOL_AUTO As Integer = 2
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 0

    Private Const OID_KM_IPADDRESS As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.3"
    Private Const OID_KM_SUBNET As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4"
    Private Const OID_KM_GATEWAY As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5"
    ''' <summary>
    ''' Unlike the class above, the boot protocol column here ends in .6 rather than .7.
    ''' </summary>
    Private Const OID_KM_BOOT_PROTOCOL_ENABLE As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6"

    Private Const sIfIndex As String = ".1"

    Public Property Result() As Boolean Implements ISetIpSetting.Result
        Get
            Return m_Result
        End Get
        Set(ByVal Value As Boolean)
            m_Result = Value
        End Set
    End Property
    Public Property BootProtocolEnable() As Integer Implements ISetIpSetting.BootProtocolEnable
        Get
            Return m_BootProtocolEnable
        End Get
        Set(ByVal Value As Integer)
            m_BootProtocolEnable = Value
        End Set
    End Property
    Public Property Gateway() As String Implements ISetIpSetting.Gateway
        Get
            Return m_Gateway
        End Get
        Set(ByVal Value As String)
            m_Gateway = Value
        End Set
    End Property
    Public Property Subnet() As String Implements ISetIpSetting.Subnet
        Get
            Return m_Subnet
        End Get
        Set(ByVal Value As String)
            m_Subnet = Value
        End Set
    End Property
    Public Property SysOID() As String Implements ISetIpSetting.SysOID
        Get
            Return m_SysOID
        End Get
        Set(ByVal Value As String)
            m_SysOID = Value
        End Set
    End Property
    Public Property IsBootProtocolAuto() As Boolean Implements ISetIpSetting.IsBootProtocolAuto
        Get
            ' Only 0 reads as manual. Any other value, such as 1 or 29, reads as automatic.
            Select Case (m_BootProtocolEnable)
                Case 0
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal Value As Boolean)
            ' Overwrites the whole value with 2 or 0. Any other code previously stored through
            ' BootProtocolEnable is lost.
            If Value = True Then
                m_BootProtocolEnable = 2
            Else
                m_BootProtocolEnable = 0
            End If
        End Set
    End Property
    ''' <summary>
    ''' Replaces the list contents with one Integer32 set of the automatic code 2. Unlike the class
    ''' above, it writes no log.
    ''' </summary>
    Public Sub SetBootProtocolAutoRequest(ByRef variables As System.Collections.Generic.List(Of Lextm.SharpSnmpLib.Variable)) Implements ISetIpSetting.SetBootProtocolAutoRequest

        Dim Int32_ As Integer32
        Dim iod_ As ObjectIdentifier
        Dim Variable_ As Variable

        iod_ = New ObjectIdentifier(OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex)
        Int32_ = New Integer32(BOOT_PROTOCOL_AUTO)
        Variable_ = New Variable(iod_, Int32_)
        variables.Clear()
        variables.Add(Variable_)
    End Sub
    Public ReadOnly Property SetCount() As Integer Implements ISetIpSetting.SetCount
        Get
            Return IP_SETTING_COUNT
        End Get
    End Property
    Public Property IP() As String Implements ISetIpSetting.IP
        Get
            Return m_IP
        End Get
        Set(ByVal Value As String)
            m_IP = Value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same index order as the class above: 0 subnet, 1 gateway, 2 boot protocol, 3
    ''' address. It logs only to Debug.
    ''' </summary>
    Public Sub SetIpRequest(ByVal index As Integer, ByRef variables As System.Collections.Generic.List(Of Lextm.SharpSnmpLib.Variable)) Implements ISetIpSetting.SetIpRequest

        Dim Ip_ As IP
        Dim iod_ As ObjectIdentifier
        Dim Variable_ As Variable

        Dim Ip_1 As IP
        Dim iod_1 As ObjectIdentifier
        Dim Variable_1 As Variable

        Dim Int32_ As Integer32
        Dim iod_2 As ObjectIdentifier
        Dim Variable_2 As Variable

        Dim Ip_3 As IP
        Dim iod_3 As ObjectIdentifier
        Dim Variable_3 As Variable

        ' An index outside 0 to 3 leaves the passed list unchanged.
        Select Case (index)
            Case 0
                System.Diagnostics.Debug.WriteLine("Set Subnet")
                iod_ = New ObjectIdentifier(OID_KM_SUBNET & sIfIndex)
                Ip_ = New IP(m_Subnet)
                Variable_ = New Variable(iod_, Ip_)
                variables.Clear()
                variables.Add(Variable_)

            Case 1
                System.Diagnostics.Debug.WriteLine("Set Gateway")
                iod_1 = New ObjectIdentifier(OID_KM_GATEWAY & sIfIndex)
                Ip_1 = New IP(m_Gateway)
                Variable_1 = New Variable(iod_1, Ip_1)
                variables.Clear()
                variables.Add(Variable_1)

            Case 2
                System.Diagnostics.Debug.WriteLine("Set BootProtocl")
                ' Always sends the manual code 0, whatever value IsBootProtocolAuto currently
                ' reports.
                iod_2 = New ObjectIdentifier(OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex)
                Int32_ = New Integer32(BOOT_PROTOCOL_MANUAL)
                Variable_2 = New Variable(iod_2, Int32_)
                variables.Clear()
                variables.Add(Variable_2)

            Case 3
                System.Diagnostics.Debug.WriteLine("Set IP")
                iod_3 = New ObjectIdentifier(OID_KM_IPADDRESS & sIfIndex)
                Ip_3 = New IP(m_IP)
                Variable_3 = New Variable(iod_3, Ip_3)
                variables.Clear()
                variables.Add(Variable_3)
        End Select
    End Sub
    ''' <summary>
    ''' Gives the same labels as the class above, so both implementations show matching step names
    ''' for each index.
    ''' </summary>
    Public Function GetItemName(ByVal index As Integer) As String Implements ISetIpSetting.GetItemName
        Select Case (index)
            Case 0
                Return "Subnet"
            Case 1
                Return "Gateway"
            Case 2
                Return "BootProtocl"
            Case 3
                Return "IPv4"
            Case Else
                Return ""
        End Select
    End Function
End Class
