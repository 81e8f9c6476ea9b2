' Builds and sends SNMP version 1 Set requests that change a device's IPv4 address, subnet mask,
' gateway and boot protocol. CSetIpSetting holds the new values and connection settings. On
' Execute it picks an ISetIpSetting provider from the target sysObjectID, copies the values into
' it, and asks it for one variable at a time, sending each one to the device. Each provider class
' maps a step index to a fixed OID and value, so the provider decides the order of the steps and
' CSetIpSetting only walks through them. Every failure comes back to the caller as a False result
' and a log line, except a bad source address, which throws.
Imports System.Net
Imports Lextm.SharpSnmpLib
Imports Lextm.SharpSnmpLib.Messaging
Imports DRADEVIO.bt.psda.Core.Library.Logger

''' <summary>
''' Entry point for callers: set the New* properties, then call Execute, which returns True only
''' when every Set it sent got a non-empty response.
''' </summary>
Public Class CSetIpSetting
    ''' <summary>
    ''' The third argument becomes the write community used by Execute; the read community always
    ''' starts as the "public" constant and can only be changed through ReadCommunityName.
    ''' </summary>
    Public Sub New(ByVal sourceIP As String, ByVal TargetSysOID As String, ByVal CommunityName As String)
        m_SourceIP = sourceIP
        m_TargetSysOID = TargetSysOID
        m_ReadCommunityName = DEFAULT_WRITE_COMMUNITY_NAME_READ

        m_WriteCommunityName = CommunityName

    End Sub

    Private Const DEFAULT_WRITE_COMMUNITY_NAME_READ As String = "public"
    Private Const DEFAULT_WRITE_COMMUNITY_NAME_WRITE As String = "private"
    Private Const sIfIndex As String = ".1"
    Private m_SourceIP As String
    ''' <summary>
    ''' 161 is the standard SNMP agent port; rp in Execute is built from this value and m_SourceIP.
    ''' </summary>
    Private m_Port As Integer = 161  ' Default port
    Private m_WriteCommunityName As String
    Private m_ReadCommunityName As String
    Private m_NewIP As String
    Private m_NewSubnet As String
    Private m_NewGateway As String
    Private m_NewBootProtocolAuto As Boolean
    Private m_TargetSysOID As String

    Private oGetSysNameSetting As IGetSysNameSetting
    Private oSetIpSetting As ISetIpSetting
    Private m_Result As Boolean = False

    ''' <summary>
    ''' Set in manual mode just before each Set is sent. After a False result it therefore names the
    ''' item that got no response or threw, for example "BootProtocl" when step 2 fails. Auto mode
    ''' does not update it.
    ''' </summary>
    Public LastSettingItem As String

    ''' <summary>
    ''' NewIP, NewSubnet, NewGateway and NewBootProtocolAuto are only read when Execute copies them
    ''' into the provider. A change made before the next Execute call affects only that call.
    ''' </summary>
    Property NewIP() As String
        Get
            Return m_NewIP
        End Get
        Set(ByVal Value As String)
            m_NewIP = Value
        End Set
    End Property

    Public Property NewSubnet() As String
        Get
            Return m_NewSubnet
        End Get
        Set(ByVal Value As String)
            m_NewSubnet = Value
        End Set
    End Property

    Property NewGateway() As String
        Get
            Return m_NewGateway
        End Get
        Set(ByVal Value As String)
            m_NewGateway = Value
        End Set
    End Property

    Property NewBootProtocolAuto() As Boolean
        Get
            Return m_NewBootProtocolAuto
        End Get
        Set(ByVal Value As Boolean)
            m_NewBootProtocolAuto = Value
        End Set
    End Property

    Public Property ReadCommunityName() As String
        Get
            Return m_ReadCommunityName
        End Get
        Set(ByVal Value As String)
            m_ReadCommunityName = Value
        End Set
    End Property
    Public Property WriteCommunityName() As String
        Get
            Return m_WriteCommunityName
        End Get
        Set(ByVal Value As String)
            m_WriteCommunityName = Value
        End Set
    End Property

    Public Property TargetSysOID() As String
        Get
            Return m_TargetSysOID
        End Get
        Set(ByVal Value As String)
            m_TargetSysOID = Value
        End Set
    End Property
    Public Property Port() As Integer
        Get
            Return m_Port
        End Get
        Set(ByVal Value As Integer)
            m_Port = Value
        End Set
    End Property

    ''' <summary>
    ''' Sends either one boot-protocol-auto Set or the provider's SetCount manual Sets, in order, to
    ''' m_SourceIP:m_Port. It stops at the first empty reply. Example: with a four-step provider, if
    ''' step 1 (Gateway) gets no variables back, steps 2 and 3 are never sent and the result is
    ''' False.
    ''' </summary>
    Public Function Execute() As Boolean
        Dim vList As New List(Of Variable)
        ' IPAddress.Parse runs before the Try block, so an unparsable or Nothing source address
        ' throws out of Execute instead of returning False.
        Dim rp As IPEndPoint = New IPEndPoint(IPAddress.Parse(m_SourceIP), m_Port)
        CLogger.WriteLog("CSetIpSetting Execute() m_SourceIP : " & m_SourceIP)
        CLogger.WriteLog("CSetIpSetting Execute() m_Port : " & m_Port)

        Dim wc As OctetString = New OctetString(m_WriteCommunityName)
        CLogger.WriteLog("CSetIpSetting Execute() m_WriteCommunityName : ****")

        ' Each Set waits up to 60000 ms. All requests use SNMP v1 and the write community only;
        ' the read community is not used here.
        Dim dTimeOut As Integer = 60000
        Dim ver As VersionCode = VersionCode.V1
        Dim lvars As IList(Of Variable) = Nothing
        Try
            ' A new provider is chosen on each call, so a change to TargetSysOID between calls
            ' takes effect on the next Execute.
            oSetIpSetting = createSetRequest()
            oSetIpSetting.IsBootProtocolAuto = m_NewBootProtocolAuto
            CLogger.WriteLog("CSetIpSetting Execute() m_NewBootProtocolAuto : " & m_NewBootProtocolAuto)
            oSetIpSetting.IP = m_NewIP
            CLogger.WriteLog("CSetIpSetting Execute() m_NewIP : " & m_NewIP)
            oSetIpSetting.Subnet = m_NewSubnet
            CLogger.WriteLog("CSetIpSetting Execute() m_NewSubnet : " & m_NewSubnet)
            oSetIpSetting.Gateway = m_NewGateway
            CLogger.WriteLog("CSetIpSetting Execute() m_NewGateway : " & m_NewGateway)

            ' Auto mode sends a single request. The IP, subnet and gateway copied above are not
            ' included in it.
            If m_NewBootProtocolAuto = True Then
                CLogger.WriteLog("CSetIpSetting Execute() Auto")
                ' The provider clears vList and fills it with the one boot-protocol variable. The
                ' same list object is then passed to Messenger.Set.
                oSetIpSetting.SetBootProtocolAutoRequest(vList)
                lvars = Messenger.[Set](ver, rp, wc, vList, dTimeOut)
                ' A Nothing or empty variable list from the agent counts as failure. Response
                ' values are not compared with what was sent.
                If lvars Is Nothing OrElse lvars.Count = 0 Then
                    CLogger.WriteLog("CSetIpSetting Execute() Setting : No Responce")
                    Execute = False
                    Exit Function
                End If

                ' The returned variables are only logged. A reply of any content with at least one
                ' variable counts as success.
                For Each var As Variable In lvars
                    CLogger.WriteLog("CSetIpSetting Execute() var ID : " & var.Id.ToString)
                    CLogger.WriteLog("CSetIpSetting Execute() var Data : " & var.Data.ToString)
                Next

                Execute = True
                Exit Function
            Else
                CLogger.WriteLog("CSetIpSetting Execute() Manual")
                ' SetCount bounds the loop, so the provider decides how many Sets are sent. Each
                ' iteration overwrites vList with exactly one variable.
                For iStep As Integer = 0 To oSetIpSetting.SetCount - 1
                    oSetIpSetting.SetIpRequest(iStep, vList)
                    ' The name is recorded before sending, so it stays correct if Messenger.Set
                    ' throws in the next step.
                    LastSettingItem = oSetIpSetting.GetItemName(iStep)

                    ' Each item goes in its own Set PDU, so earlier items have already been
                    ' applied on the device when a later one fails. There is no rollback.
                    lvars = Messenger.[Set](ver, rp, wc, vList, dTimeOut)
                    If lvars Is Nothing OrElse lvars.Count = 0 Then
                        CLogger.WriteLog("CSetIpSetting Execute() Setting : No Responce")
                        Execute = False
                        Exit Function
                    End If
                Next
                Execute = True
                Exit Function
            End If
        Catch ex As System.Exception
            Debug.WriteLine(ex)
            CLogger.WriteLog("CSetIpSetting Execute() Exception : " & ex.Message)
            Execute = False
            Exit Function
        Finally
            ' Runs on every exit path, including the early Exit Function returns inside the Try.
            vList = Nothing : lvars = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Picks the provider by testing the OID in a fixed order. The first match wins, so an OID that
    ''' satisfies the IsFiery test gets the Fiery provider even if it also starts with the 18334
    ''' prefix, and a Tss2 OID with that prefix gets the Tougou provider. Reordering the branches
    ''' changes which OIDs each provider receives.
    ''' </summary>
    Private Function createSetRequest() As ISetIpSetting
        If CDefineFiery.IsFiery(m_TargetSysOID) Then
            CLogger.WriteLog("CSetIpSetting createSetRequest() m_TargetSysOID : " & m_TargetSysOID)
            CLogger.WriteLog("CSetIpSetting createSetRequest() CSetIpSettingFiery")
            Return New CSetIpSettingFiery()
        ElseIf CDefineTigris.IsTarget(m_TargetSysOID) Then
            CLogger.WriteLog("CSetIpSetting createSetRequest() m_TargetSysOID : " & m_TargetSysOID)
            CLogger.WriteLog("CSetIpSetting createSetRequest() CSetIpSettingTigris")
            Return New CSetIpSettingTigris
        ElseIf m_TargetSysOID.StartsWith("1.3.6.1.4.1.18334.1.") Then
            CLogger.WriteLog("CSetIpSetting createSetRequest() m_TargetSysOID : 1.3.6.1.4.1.18334.1.")
            CLogger.WriteLog("CSetIpSetting createSetRequest() CSetIpSettingTougou")
            Return New CSetIpSettingTougou
        ElseIf CDefineTss2.IsTarget(m_TargetSysOID) Then
            CLogger.WriteLog("CSetIpSetting createSetRequest() m_TargetSysOID : " & m_TargetSysOID)
            CLogger.WriteLog("CSetIpSetting createSetRequest() CSetIpSettingTss2")
            Return New CSetIpSettingTss2
        Else
            ' Fallback for every OID not matched above, so an unknown or empty OID still gets a
            ' provider.
            CLogger.WriteLog("CSetIpSetting createSetRequest() m_TargetSysOID : NDL")
            CLogger.WriteLog("CSetIpSetting createSetRequest() CSetIpSettingNDL")
            Return New CSetIpSettingNDL
        End If
    End Function

    ''' <summary>
    ''' Uses the same test order as createSetRequest but has no IsFiery branch. An OID matching none
    ''' of the three tests gets the NDL reader.
    ''' </summary>
    Private Function createGetRequest() As IGetSysNameSetting
        If CDefineTigris.IsTarget(m_TargetSysOID) Then
            Return New CGetSysNameSettingTigris
        ElseIf m_TargetSysOID.StartsWith("1.3.6.1.4.1.18334.1.") Then
            Return New CGetSysNameSettingTougou
        ElseIf CDefineTss2.IsTarget(m_TargetSysOID) Then
            Return New CGetSysNameSettingTss2
        Else
            Return New CGetSysNameSettingNDL
        End If
    End Function
    Public Sub Dispose()
    End Sub
End Class

''' <summary>
''' Provider whose variables all sit under the 1.3.6.1.4.1.18334 enterprise arc, with instance
''' suffix .1. Execute fills its properties and then calls SetIpRequest with indexes 0 to SetCount -
''' 1 in order.
''' </summary>
Public Class CSetIpSettingFiery
    Implements ISetIpSetting
    Private m_Result As Boolean
    Private m_SysOID As String
    Private m_IP As String
    Private m_Subnet As String
    Private m_Gateway As String
    Private m_BootProtocolEnable As Integer

    ''' <summary>
    ''' IP_SETTING_COUNT must match the number of Case branches in SetIpRequest and GetItemName.
    ''' BOOT_PROTOCOL_AUTO and BOOT_PROTOCOL_MANUAL are the Integer32 values written to the boot
    ''' protocol OID.
    ''' </summary>
    Private Const IP_SETTING_COUNT As Integer = 4
    Private Const BOOT_PROTOCOL_AUTO As Integer = 2
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 0
    Private Const sIfIndex As String = ".1"
    Property Result() As Boolean Implements ISetIpSetting.Result
        Get
            Return m_Result
        End Get
        Set(ByVal Value As Boolean)
            m_Result = Value
        End Set
    End Property
    Property BootProtocolEnable() As Integer Implements ISetIpSetting.BootProtocolEnable
        Get
            Return m_BootProtocolEnable
        End Get
        Set(ByVal Value As Integer)
            m_BootProtocolEnable = Value
        End Set
    End Property

    Property Gateway() As String Implements ISetIpSetting.Gateway
        Get
            Return m_Gateway
        End Get
        Set(ByVal Value As String)
            m_Gateway = Value
        End Set
    End Property

    Property Subnet() As String Implements ISetIpSetting.Subnet
        Get
            Return m_Subnet
        End Get
        Set(ByVal Value As String)
            m_Subnet = Value
        End Set
    End Property

    Property SysOID() As String Implements ISetIpSetting.SysOID
        Get
            Return m_SysOID
        End Get
        Set(ByVal Value As String)
            m_SysOID = Value
        End Set
    End Property

    ''' <summary>
    ''' Any nonzero BootProtocolEnable reads as auto. For example, BootProtocolEnable = 1 returns
    ''' True, but setting True always stores BOOT_PROTOCOL_AUTO (2).
    ''' </summary>
    Property IsBootProtocolAuto() As Boolean Implements ISetIpSetting.IsBootProtocolAuto
        Get
            If m_BootProtocolEnable = BOOT_PROTOCOL_MANUAL Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                m_BootProtocolEnable = BOOT_PROTOCOL_AUTO
            Else
                m_BootProtocolEnable = BOOT_PROTOCOL_MANUAL
            End If

        End Set
    End Property

    ''' <summary>
    ''' Replaces the list contents with a single boot protocol variable set to BOOT_PROTOCOL_AUTO.
    ''' Execute sends this in place of the manual steps.
    ''' </summary>
    Public Sub SetBootProtocolAutoRequest(ByRef variables As List(Of Variable)) Implements ISetIpSetting.SetBootProtocolAutoRequest

        Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6.1")
        Dim d As New Integer32(BOOT_PROTOCOL_AUTO)
        Dim v As New Variable(oid, d)

        variables.Clear()
        variables.Add(v)
    End Sub


    ''' <summary>
    ''' Read by Execute as the loop bound for manual mode.
    ''' </summary>
    ReadOnly Property SetCount() As Integer Implements ISetIpSetting.SetCount
        Get
            Return IP_SETTING_COUNT
        End Get
    End Property
    Property IP() As String Implements ISetIpSetting.IP
        Get
            Return m_IP
        End Get
        Set(ByVal Value As String)
            m_IP = Value
        End Set
    End Property

    ''' <summary>
    ''' Each index fills the list with one variable, in the order subnet, gateway, boot protocol,
    ''' address. The Sets go to a fixed endpoint, so placing the address at index 3 means the first
    ''' three reach the device before its address changes. An index outside 0 to 3 leaves the list
    ''' as it was. If constructing IP from a string throws, Execute catches the exception.
    ''' </summary>
    Public Sub SetIpRequest(ByVal index As Integer, ByRef variables As List(Of Variable)) Implements ISetIpSetting.SetIpRequest
        Select Case index
            Case 0
                Debug.WriteLine("Set Subnet")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1")

                Dim d As New IP(m_Subnet)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            Case 1
                Debug.WriteLine("Set Gateway")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1")

                Dim d As New IP(m_Gateway)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            ' Manual mode writes BOOT_PROTOCOL_MANUAL explicitly, whatever IsBootProtocolAuto
            ' holds, before the static address is sent.
            Case 2
                Debug.WriteLine("Set BootProtocl")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6.1")

                Dim d As New Integer32(BOOT_PROTOCOL_MANUAL)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            ' The address step comes last; see the ordering note above.
            Case 3
                Debug.WriteLine("Set IP")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3.1")

                Dim d As New IP(m_IP)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)
        End Select
    End Sub

    ''' <summary>
    ''' Index-to-label map that must stay in step with SetIpRequest, because Execute stores these
    ''' labels in LastSettingItem. Other indexes return an empty string.
    ''' </summary>
    Public Function GetItemName(ByVal index As Integer) As String Implements ISetIpSetting.GetItemName
        Select Case index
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
''' Same step order, values and boot-protocol encoding as CSetIpSettingFiery, but the OIDs are under
''' the 1.3.6.1.4.1.2590 arc. createSetRequest hands this provider every OID that none of the other
''' tests match.
''' </summary>
Public Class CSetIpSettingNDL
    Implements ISetIpSetting
    Private m_Result As Boolean
    Private m_SysOID As String
    Private m_IP As String
    Private m_Subnet As String
    Private m_Gateway As String
    Private m_BootProtocolEnable As Integer

    Private Const IP_SETTING_COUNT As Integer = 4
    Private Const BOOT_PROTOCOL_AUTO As Integer = 2
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 0
    ''' <summary>
    ''' Column OIDs without the instance suffix. SetIpRequest and SetBootProtocolAutoRequest write
    ''' the same OIDs with ".1" appended as literals, so keep the two in step if either changes.
    ''' </summary>
    Private Const OID_KM_IPADDRESS As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.3"
    Private Const OID_KM_SUBNET As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4"
    Private Const OID_KM_GATEWAY As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5"
    Private Const OID_KM_BOOT_PROTOCOL_ENABLE As String = "1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6"
    Private Const sIfIndex As String = ".1"
    Property Result() As Boolean Implements ISetIpSetting.Result
        Get
            Return m_Result
        End Get
        Set(ByVal Value As Boolean)
            m_Result = Value
        End Set
    End Property
    Property BootProtocolEnable() As Integer Implements ISetIpSetting.BootProtocolEnable
        Get
            Return m_BootProtocolEnable
        End Get
        Set(ByVal Value As Integer)
            m_BootProtocolEnable = Value
        End Set
    End Property

    Property Gateway() As String Implements ISetIpSetting.Gateway
        Get
            Return m_Gateway
        End Get
        Set(ByVal Value As String)
            m_Gateway = Value
        End Set
    End Property

    Property Subnet() As String Implements ISetIpSetting.Subnet
        Get
            Return m_Subnet
        End Get
        Set(ByVal Value As String)
            m_Subnet = Value
        End Set
    End Property

    Property SysOID() As String Implements ISetIpSetting.SysOID
        Get
            Return m_SysOID
        End Get
        Set(ByVal Value As String)
            m_SysOID = Value
        End Set
    End Property

    Property IsBootProtocolAuto() As Boolean Implements ISetIpSetting.IsBootProtocolAuto
        Get
            If m_BootProtocolEnable = BOOT_PROTOCOL_MANUAL Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                m_BootProtocolEnable = BOOT_PROTOCOL_AUTO
            Else
                m_BootProtocolEnable = BOOT_PROTOCOL_MANUAL
            End If

        End Set
    End Property

    ''' <summary>
    ''' Single-variable auto request: BOOT_PROTOCOL_AUTO written to the boot protocol column,
    ''' instance .1.
    ''' </summary>
    Public Sub SetBootProtocolAutoRequest(ByRef variables As List(Of Variable)) Implements ISetIpSetting.SetBootProtocolAutoRequest

        Dim oid As New ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6.1")
        Dim d As New Integer32(BOOT_PROTOCOL_AUTO)
        Dim v As New Variable(oid, d)

        variables.Clear()
        variables.Add(v)
    End Sub


    ReadOnly Property SetCount() As Integer Implements ISetIpSetting.SetCount
        Get
            Return IP_SETTING_COUNT
        End Get
    End Property
    Property IP() As String Implements ISetIpSetting.IP
        Get
            Return m_IP
        End Get
        Set(ByVal Value As String)
            m_IP = Value
        End Set
    End Property

    ''' <summary>
    ''' Index 0 is subnet, 1 gateway, 2 boot protocol manual, 3 address, each a single-variable
    ''' list. Indexes outside 0 to 3 leave the list unchanged.
    ''' </summary>
    Public Sub SetIpRequest(ByVal index As Integer, ByRef variables As List(Of Variable)) Implements ISetIpSetting.SetIpRequest
        Select Case index
            Case 0
                Debug.WriteLine("Set Subnet")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.4.1")

                Dim d As New IP(m_Subnet)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            Case 1
                Debug.WriteLine("Set Gateway")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.5.1")

                Dim d As New IP(m_Gateway)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            Case 2
                Debug.WriteLine("Set BootProtocl")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.6.1")

                Dim d As New Integer32(BOOT_PROTOCOL_MANUAL)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            Case 3
                Debug.WriteLine("Set IP")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.2590.1.1.2.1.5.7.1.1.1.3.1")

                Dim d As New IP(m_IP)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)
        End Select
    End Sub

    ''' <summary>
    ''' Labels for indexes 0 to 3, matching SetIpRequest. Any other index returns an empty string.
    ''' </summary>
    Public Function GetItemName(ByVal index As Integer) As String Implements ISetIpSetting.GetItemName
        Select Case index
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
''' Writes the same OIDs and values as CSetIpSettingFiery, under the 18334 arc. createSetRequest
''' selects it through the CDefineTigris test, which is checked before the 18334 prefix test.
''' </summary>
Public Class CSetIpSettingTigris
    Implements ISetIpSetting
    Private m_Result As Boolean
    Private m_SysOID As String
    Private m_IP As String
    Private m_Subnet As String
    Private m_Gateway As String
    Private m_BootProtocolEnable As Integer

    Private Const IP_SETTING_COUNT As Integer = 4
    Private Const BOOT_PROTOCOL_AUTO As Integer = 2
    Private Const BOOT_PROTOCOL_MANUAL As Integer = 0
    Private Const sIfIndex As String = ".1"
    Property Result() As Boolean Implements ISetIpSetting.Result
        Get
            Return m_Result
        End Get
        Set(ByVal Value As Boolean)
            m_Result = Value
        End Set
    End Property
    Property BootProtocolEnable() As Integer Implements ISetIpSetting.BootProtocolEnable
        Get
            Return m_BootProtocolEnable
        End Get
        Set(ByVal Value As Integer)
            m_BootProtocolEnable = Value
        End Set
    End Property

    Property Gateway() As String Implements ISetIpSetting.Gateway
        Get
            Return m_Gateway
        End Get
        Set(ByVal Value As String)
            m_Gateway = Value
        End Set
    End Property

    Property Subnet() As String Implements ISetIpSetting.Subnet
        Get
            Return m_Subnet
        End Get
        Set(ByVal Value As String)
            m_Subnet = Value
        End Set
    End Property

    Property SysOID() As String Implements ISetIpSetting.SysOID
        Get
            Return m_SysOID
        End Get
        Set(ByVal Value As String)
            m_SysOID = Value
        End Set
    End Property

    Property IsBootProtocolAuto() As Boolean Implements ISetIpSetting.IsBootProtocolAuto
        Get
            If m_BootProtocolEnable = BOOT_PROTOCOL_MANUAL Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                m_BootProtocolEnable = BOOT_PROTOCOL_AUTO
            Else
                m_BootProtocolEnable = BOOT_PROTOCOL_MANUAL
            End If

        End Set
    End Property

    ''' <summary>
    ''' Sends only BOOT_PROTOCOL_AUTO to the boot protocol OID. The address values stored on this
    ''' object are not used in auto mode.
    ''' </summary>
    Public Sub SetBootProtocolAutoRequest(ByRef variables As List(Of Variable)) Implements ISetIpSetting.SetBootProtocolAutoRequest

        Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6.1")
        Dim d As New Integer32(BOOT_PROTOCOL_AUTO)
        Dim v As New Variable(oid, d)

        variables.Clear()
        variables.Add(v)
    End Sub


    ReadOnly Property SetCount() As Integer Implements ISetIpSetting.SetCount
        Get
            Return IP_SETTING_COUNT
        End Get
    End Property
    Property IP() As String Implements ISetIpSetting.IP
        Get
            Return m_IP
        End Get
        Set(ByVal Value As String)
            m_IP = Value
        End Set
    End Property

    ''' <summary>
    ''' Fixed step order: subnet, gateway, boot protocol manual, then address at index 3, so the
    ''' address changes after the other three are applied. Each call clears the list and adds one
    ''' variable. Indexes outside 0 to 3 leave it unchanged.
    ''' </summary>
    Public Sub SetIpRequest(ByVal index As Integer, ByRef variables As List(Of Variable)) Implements ISetIpSetting.SetIpRequest
        Select Case index
            Case 0
                Debug.WriteLine("Set Subnet")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1")

                Dim d As New IP(m_Subnet)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            Case 1
                Debug.WriteLine("Set Gateway")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1")

                Dim d As New IP(m_Gateway)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            Case 2
                Debug.WriteLine("Set BootProtocl")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6.1")

                Dim d As New Integer32(BOOT_PROTOCOL_MANUAL)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)

            Case 3
                Debug.WriteLine("Set IP")
                Dim oid As New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3.1")

                Dim d As New IP(m_IP)
                Dim v As New Variable(oid, d)
                variables.Clear()
                variables.Add(v)
        End Select
    End Sub

    ''' <summary>
    ''' Must return the label for the same index SetIpRequest handles, because Execute records it in
    ''' LastSettingItem for failure reporting.
    ''' </summary>
    Public Function GetItemName(ByVal index As Integer) As String Implements ISetIpSetting.GetItemName
        Select Case index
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
