' Reads and writes single vendor network-setting values on a device over SNMPv1. SetValue wraps a
' caller-supplied value in the SNMP type chosen by EObjectType and sends one Set, reporting
' nothing back. GetIP sends one Get for the subnet, gateway and boot-protocol columns of row 1. It
' then hands the reply to a private parser, which raises OnGetIpResponse on the caller's thread.
' If anything throws along the way, the error is only written to debug output and no event is
' raised. Port applies to both calls.
Imports System.Net
Imports Lextm.SharpSnmpLib
Imports Lextm.SharpSnmpLib.Messaging
Imports System.Threading
Imports System.Net.Sockets

Public Class CSnmpMgr

#Region "member valiables"
    '定義-----------------------------------------------------------------------------------------------------------------------------
    Private Const OID_KM_IPADDRESS As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3" 'IPアドレス列挙
    Private Const OID_KM_SUBNET As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4" 'サブネットアドレス
    Private Const OID_KM_GATEWAY As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5" 'ゲートウェイアドレス
    Private Const OID_KM_BOOT_PROTOCOL_ENABLE As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7" 'Bootプロトコルenable
    ''' <summary>
    ''' Row index appended to each column OID above; GetIP and the parser must build identical
    ''' strings for the matching to work.
    ''' </summary>
    Private Const sIfIndex As String = ".1"


    ''' <summary>
    ''' オブジェクトタイプ列挙
    ''' </summary>
    ''' <remarks></remarks>
    Enum EObjectType
        ''' <summary>
        ''' SetValue maps each member to one SharpSnmpLib data type; a value outside the enum is
        ''' sent as an OctetString.
        ''' </summary>
        OctetString  'オクテットストリング
        IPAddress    'IPアドレス
        Oid         'MIB/ENUM型
        IntegerData
    End Enum

#End Region

#Region "property,delegate,event,and function for external connection "
    Public Event OnAutoIpSetSuccess(ByVal sender As Object, ByVal newAddress As String)
    ''' <summary>
    ''' Raised once for each GetIP whose Get and parsing succeed; fields missing from the reply
    ''' arrive as empty strings or 0.
    ''' </summary>
    Public Event OnGetIpResponse(ByVal ip As String, ByVal subnet As String, ByVal gateway As String, ByVal bootProtocolEnable As Integer)
    ''' <summary>The agent's UDP port.</summary>
    Public Property Port As Integer = 161
#End Region

    ''' <summary>
    ''' MIB値を変更する
    ''' </summary>
    ''' <param name="IP">変更する装置IP</param>
    ''' <param name="Community">ライトコミュニティー</param>
    ''' <param name="Oid">変更するMIBのOID</param>
    ''' <param name="Value">変更する値</param>
    ''' <remarks></remarks>
    Public Sub SetValue(ByVal IP As String, ByVal Community As String, ByVal Oid As String, ByVal Value As Object, ByVal objectType As EObjectType)
        Try
            Dim vList As New List(Of Variable)
            Dim devicepoint As New IPEndPoint(System.Net.IPAddress.Parse(IP), Port)
            Dim comm As New OctetString(Community)
            Dim timeout As Integer = 0
            Dim version As VersionCode = VersionCode.V1 '固定でV1
            Dim strobj As New ObjectIdentifier(Oid)
            Dim iSNMPData As ISnmpData
            ' Value goes through Convert, so IntegerData with "29" becomes Integer32(29); a
            ' non-numeric string throws, the Catch swallows it, and nothing is sent.
            Select Case objectType
                Case EObjectType.IntegerData
                    iSNMPData = New Integer32(Convert.ToInt32(Value))
                Case EObjectType.IPAddress
                    iSNMPData = New Lextm.SharpSnmpLib.IP(Convert.ToString(Value))
                Case EObjectType.OctetString
                    iSNMPData = New OctetString(Convert.ToString(Value))
                Case EObjectType.Oid
                    iSNMPData = New ObjectIdentifier(Convert.ToString(Value))
                Case Else
                    iSNMPData = New OctetString(Convert.ToString(Value))
            End Select


            Dim newip As Variable = New Variable(strobj, iSNMPData)
            vList.Clear()
            vList.Add(newip)
            ' The caller gets no result; a failure only shows up as a debug message from the
            ' Catch.
            Dim response As IList(Of Variable) = Messenger.Set(version, devicepoint, comm, vList, timeout)

        Catch ex As Exception
            Debug.Write(ex.Message)
        End Try
    End Sub


    Public Sub GetIP(ByVal TargetIp As String, ByVal Community As String)
        Try
            Dim vList As New List(Of Variable)
            Dim devicepoint As New IPEndPoint(System.Net.IPAddress.Parse(TargetIp), Port)
            Dim comm As New OctetString(Community)
            Dim timeout As Integer = 0

            Dim version As VersionCode = VersionCode.V1 '固定でV1

            Dim strobj As ObjectIdentifier
            Dim newip As Variable
            ' Only subnet, gateway and boot protocol are requested; the address passed to the
            ' event is the target address itself, not a value read from the device.
            strobj = New ObjectIdentifier(OID_KM_SUBNET & sIfIndex)
            newip = New Variable(strobj)
            vList.Add(newip)

            strobj = New ObjectIdentifier(OID_KM_GATEWAY & sIfIndex)
            newip = New Variable(strobj)
            vList.Add(newip)

            strobj = New ObjectIdentifier(OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex)
            newip = New Variable(strobj)
            vList.Add(newip)

            Dim response As IList(Of Variable) = Messenger.Get(version, devicepoint, comm, vList, timeout)
            ' Runs only after Get returns, so the event fires before GetIP itself returns.
            m_Snmpmgr_OnGetipResponse(response, TargetIp)
        Catch ex As Exception
            Debug.Write(ex.Message)
        End Try
    End Sub

    Private Sub m_Snmpmgr_OnGetipResponse(ByVal variables As System.Collections.Generic.IList(Of Lextm.SharpSnmpLib.Variable), ByVal ip As String)

        Dim strOid As String
        Dim ipaddress As String = ""
        Dim subnet As String = ""
        Dim gateway As String = ""
        Dim bootProtocolEnable As Int32

        ipaddress = ip
        ' Each binding is matched by its full OID text plus ".1". The boot-protocol value is
        ' parsed from its text with Convert.ToInt32. A non-numeric value throws there; it reaches
        ' GetIP's Catch and no event is raised.
        For idx As Integer = 0 To CInt(variables.Count - 1)
            strOid = variables(idx).Id.ToString
            If strOid = OID_KM_SUBNET & sIfIndex Then
                subnet = variables(idx).Data.ToString()
            ElseIf strOid = OID_KM_GATEWAY & sIfIndex Then
                gateway = variables(idx).Data.ToString()
            ElseIf strOid = OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex Then
                '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7
                bootProtocolEnable = Convert.ToInt32(variables(idx).Data.ToString())
            Else
                ' Bindings with unexpected OIDs only go to debug output and leave the event values
                ' unchanged.
                System.Diagnostics.Debug.WriteLine(variables(idx).Data.ToString())
            End If
        Next idx

        RaiseEvent OnGetIpResponse(ipaddress, subnet, gateway, bootProtocolEnable)

    End Sub


    ''' <summary>
    ''' Holds no resources; calling it has no effect.
    ''' </summary>
    Public Sub Dispose()
        'nothing now
    End Sub

End Class
