' Writes a device's IPv6 address settings with SNMP SET requests sent to UDP port 161 of the
' address passed in as sourceIP. CSetIpv6Setting holds the requested values and copies them into a
' CSetIpv6SettingTougou at the start of Execute. That helper refills one shared variable list per
' request, and Execute sends the list with Messenger.Set. In automatic mode a single request
' writes 1 to the configuration object. In manual mode four requests go out in a fixed order
' (configuration value 2, prefix length, router, global address), each tried up to three times,
' stopping at the first item that never gets a reply.
Imports DRADEVIO.bt.psda.Core.Library
Imports DRADEVIO.bt.psda.Core.Library.Logger
Imports Lextm.SharpSnmpLib
Imports Lextm.SharpSnmpLib.Messaging
Imports System.Net
Imports System.Windows.Forms
Imports System.Diagnostics.Debug
Imports System.Threading

Public Class CSetIpv6Setting

#Region "メンバ変数"
    ''' <summary>
    ''' Set only in manual mode, just before each item is sent. After a False result from manual
    ''' mode it names the item that got no reply; after a True result it holds "IPv6Global".
    ''' Automatic mode leaves whatever value it had before.
    ''' </summary>
    Public LastSettingItem As String

    Private Const sIfIndex As String = ".1"
    Private m_SourceIP As String
    Private m_WriteCommunityName As String
    Private m_ReadCommunityName As String

    Private m_NewIPv6AutoConfig As Boolean
    Private m_NewIPv6Global As String
    Private m_NewIPv6Local As String
    Private m_NewIPv6Router As String
    Private m_NewIPv6PrefixLength As Integer


    Private m_TargetSysOID As String
    Private oGetSysNameSetting As IGetSysNameSetting
    ''' <summary>
    ''' Replaced by a new instance on every Execute call, so nothing carries over between calls.
    ''' </summary>
    Private m_SetIpSetting As CSetIpv6SettingTougou

    Private m_Result As Boolean = False

#End Region


#Region "定数"
    Private Const DEFAULT_WRITE_COMMUNITY_NAME_READ As String = "public"
    Private Const DEFAULT_WRITE_COMMUNITY_NAME_WRITE As String = "private"
#End Region

    ''' <summary>
    ''' sourceIP is the address the SET requests go to, and it must parse as an IP address by the
    ''' time Execute runs. CommunityName is the only community string Execute sends.
    ''' </summary>
    Public Sub New(ByVal sourceIP As String, ByVal TargetSysOID As String, ByVal CommunityName As String)

        m_SourceIP = sourceIP

        m_TargetSysOID = TargetSysOID

        ' Starts at the "public" default; Execute never reads this value, so changing
        ' ReadCommunityName does not affect the requests.
        m_ReadCommunityName = DEFAULT_WRITE_COMMUNITY_NAME_READ

        m_WriteCommunityName = CommunityName
    End Sub

    ''' <summary>
    ''' These values are read only when Execute copies them into the helper, so a change made after
    ''' Execute returns takes effect on the next call.
    ''' </summary>
    Public Property NewIPv6AutoConfig() As Boolean
        Get
            Return m_NewIPv6AutoConfig
        End Get
        Set(ByVal value As Boolean)
            m_NewIPv6AutoConfig = value
        End Set
    End Property

    Public Property NewIPv6Global() As String
        Get
            Return m_NewIPv6Global
        End Get
        Set(ByVal value As String)
            m_NewIPv6Global = value
        End Set
    End Property

    Public Property NewIPv6Local() As String
        Get
            Return m_NewIPv6Local
        End Get
        Set(ByVal value As String)
            m_NewIPv6Local = value
        End Set
    End Property

    Public Property NewIPv6Router() As String
        Get
            Return m_NewIPv6Router
        End Get
        Set(ByVal value As String)
            m_NewIPv6Router = value
        End Set
    End Property

    Public Property NewIPv6PrefixLength() As Integer
        Get
            Return m_NewIPv6PrefixLength
        End Get
        Set(ByVal value As Integer)
            m_NewIPv6PrefixLength = value
        End Set
    End Property

    Public Property ReadCommunityName() As String
        Get
            Return m_ReadCommunityName
        End Get
        Set(ByVal value As String)
            m_ReadCommunityName = value
        End Set
    End Property

    Public Property WriteCommunityName() As String
        Get
            Return m_WriteCommunityName
        End Get
        Set(ByVal value As String)
            m_WriteCommunityName = value
        End Set
    End Property
    Public Property TargetSysOID() As String
        Get
            Return m_TargetSysOID
        End Get
        Set(ByVal value As String)
            m_TargetSysOID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when every SET request it sent was answered with at least one variable.
    ''' Most failures are logged and turned into False instead of being thrown. The one exception is
    ''' an address that cannot be parsed, which is raised before the Try begins.
    ''' </summary>
    Public Function Execute() As Boolean

        Dim vars As New List(Of Variable)
        ' Evaluated before the Try, so a Nothing or unparsable m_SourceIP throws out of Execute
        ' rather than producing False.
        Dim ep As New System.Net.IPEndPoint(IPAddress.Parse(m_SourceIP), 161)

        WriteLog("CSetIpv6Setting Execute() m_SourceIP : " & m_SourceIP)

        ' Despite the local name, this is built from the write community, and it is the community
        ' passed to every Messenger.Set call below.
        Dim readcommunity As New OctetString(m_WriteCommunityName)

        WriteLog("CSetIpv6Setting Execute() m_WriteCommunityName : ****")

        ' Wait per SET request, in milliseconds (15 seconds). In manual mode an item can cost up
        ' to three such waits plus the 6-second pauses after exceptions.
        Dim timeout As Integer = 15000

        ' Never assigned, so every Set call uses the enum's default (zero) member.
        Dim version As VersionCode

        Try

            ' The helper builds requests from its own copies of the values, so all five
            ' assignments below must happen before any request is built.
            m_SetIpSetting = New CSetIpv6SettingTougou

            m_SetIpSetting.NewIPv6AutoConfig = m_NewIPv6AutoConfig

            WriteLog("CSetIpv6Setting Execute() m_NewIPv6AutoConfig : " & m_NewIPv6AutoConfig)

            m_SetIpSetting.NewIPv6Global = m_NewIPv6Global

            WriteLog("CSetIpv6Setting Execute() m_NewIPv6Global : " & m_NewIPv6Global)

            m_SetIpSetting.NewIPv6Local = m_NewIPv6Local

            WriteLog("CSetIpv6Setting Execute() m_NewIPv6Local : " & m_NewIPv6Local)


            m_SetIpSetting.NewIPv6Router = m_NewIPv6Router

            WriteLog("CSetIpv6Setting Execute() m_NewIPv6Router : " & m_NewIPv6Router)

            m_SetIpSetting.NewIPv6PrefixLength = m_NewIPv6PrefixLength

            WriteLog("CSetIpv6Setting Execute() m_NewIPv6PrefixLength : " & m_NewIPv6PrefixLength)


            ' Automatic branch: one SET with no retry. An exception here, including from the ping,
            ' falls to the outer handler and gives False.
            If (m_NewIPv6AutoConfig = True) Then
                ' The ping result is only logged; the request is sent whether or not the device
                ' replied to it.
                Dim pingReply As Boolean = My.Computer.Network.Ping(m_SourceIP)
                If (pingReply = True) Then
                    WriteLog("Server pinged successfully.")
                Else
                    WriteLog("Ping request timed out.")
                End If

                WriteLog("CSetIpv6Setting Execute() Auto")
                '1.自動取得に設定
                m_SetIpSetting.SetBootProtocolAutoRequest(vars)
                ' The list now holds exactly one variable: the configuration object set to 1.
                Dim r As IList(Of Variable) = Messenger.[Set](version, ep, _
                    readcommunity, vars, timeout)

                ' A missing reply and an empty reply list are both treated as no answer.
                If (r Is Nothing OrElse r.Count = 0) Then
                    WriteLog("CSetIpv6Setting Execute() Setting : No Responce")
                    Return False
                Else
                    Return True
                End If
            Else
                WriteLog("CSetIpv6Setting Execute() Manual")
                ' Holds the outcome of the current item and is reset before each item. The value
                ' returned is therefore that of the last item attempted.
                Dim result As Boolean = False
                '2. 手動取得に設定
                For index As Integer = 0 To m_SetIpSetting.SetCount - 1

                    '念のための初期化
                    result = False

                    ' Clears vars and puts in the single variable for this index, so each SET
                    ' carries one object. Indices 0 to 3 go out in order: configuration value 2,
                    ' prefix length, router, global address.
                    m_SetIpSetting.SetIpRequest(index, vars)
                    ' Recorded before sending, so if this item fails, the caller can read which
                    ' one it was.
                    LastSettingItem = m_SetIpSetting.GetSettingItemName(index)
                    ' As in the automatic branch, the ping outcome is only logged and never
                    ' decides whether the request is sent.
                    Dim pingReply As Boolean = My.Computer.Network.Ping(m_SourceIP)
                    If (pingReply = True) Then
                        WriteLog("Server pinged successfully.")
                    Else
                        WriteLog("Ping request timed out.")
                    End If
                    '設定不安定により複数回呼ぶ

                    For j As Integer = 0 To 2

                        ' Up to three attempts per item. This check at the top of each pass ends
                        ' the loop once an attempt has succeeded. For example, a reply on the
                        ' first attempt makes the second pass exit at once, and no third request
                        ' is sent.
                        If (result) Then
                            Exit For
                        Else
                            Try

                                WriteLog("CSetIpv6Setting Execute() Before set version: " & version)
                                WriteLog("CSetIpv6Setting Execute() Before set sourceIP: " & ep.ToString)
                                WriteLog("CSetIpv6Setting Execute() Before set community: ****")
                                For Each var As Variable In vars
                                    WriteLog("CSetIpv6Setting Execute() Before set community  var.Id: " & var.Id.ToString())
                                    WriteLog("CSetIpv6Setting Execute() Before set community  var.Data: " & var.Data.ToString())
                                Next
                                WriteLog("CSetIpv6Setting Execute() Before set timeout: " & timeout)
                                ' The same endpoint, community, timeout and variable list are
                                ' reused unchanged on every retry of this item.
                                Dim fr As IList(Of Variable) = Messenger.[Set](version, ep, _
                                  readcommunity, vars, timeout)

                                WriteLog("CSetIpv6Setting Execute() after set version: " & version)
                                WriteLog("CSetIpv6Setting Execute() after set sourceIP: " & ep.ToString)
                                WriteLog("CSetIpv6Setting Execute() after set community: ****")
                                For Each var As Variable In vars
                                    WriteLog("CSetIpv6Setting Execute() after set community  var.Id: " & var.Id.ToString())
                                    WriteLog("CSetIpv6Setting Execute() after set community  var.Data: " & var.Data.ToString())
                                Next
                                WriteLog("CSetIpv6Setting Execute() after set timeout: " & timeout)
                                ' A missing or empty reply leaves result False without a pause, so
                                ' the next attempt starts immediately.
                                If (fr Is Nothing OrElse fr.Count = 0) Then
                                    WriteLog("CSetIpv6Setting Execute() Setting : No Responce")
                                Else
                                    ' Any non-empty reply counts as success; the returned values
                                    ' are only logged, not compared with what was sent.
                                    result = True
                                    For Each index_data As Variable In fr
                                        WriteLog("CSetIpv6Setting Execute()  var.Id: " & index_data.Id.ToString())
                                        WriteLog("CSetIpv6Setting Execute()  var.Data: " & index_data.Data.ToString())
                                    Next
                                End If

                            Catch ex As OperationException
                                ' After an OperationException from the library, waits 6 seconds
                                ' before the next attempt. Following the third failed attempt, the
                                ' wait still happens before the item is abandoned.
                                Thread.Sleep(6000)
                                WriteLog("CSetIpv6Setting Execute()  : OperationException >>>")
                                WriteLog("CSetIpv6Setting Execute() Exception ex.ToString : " & ex.ToString())
                                WriteLog("CSetIpv6Setting Execute() Exception ex.Message : " & ex.Message)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.StackTrace : " & ex.StackTrace)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.HelpLink : " & ex.HelpLink)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.HResult : " & ex.HResult)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.Source : " & ex.Source)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.TargetSite.Name : " & ex.TargetSite.Name)
                                For Each entry As System.Collections.DictionaryEntry In ex.Data
                                    WriteLog("CSetIpv6Setting Execute() Exception entry.Key : " & Convert.ToString(entry.Key))
                                    WriteLog("CSetIpv6Setting Execute() Exception entry.Value : " & Convert.ToString(entry.Value))
                                Next

                                Dim innerEx As Exception = ex.InnerException
                                If innerEx Is Nothing Then
                                    WriteLog("CSetIpv6Setting Execute() Exception Inner ex is null")
                                Else
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.Message : " & innerEx.Message)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.StackTrace : " & innerEx.StackTrace)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.HelpLink : " & innerEx.HelpLink)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.HResult : " & innerEx.HResult)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.Source : " & innerEx.Source)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.TargetSite.Name : " & innerEx.TargetSite.Name)

                                    For Each entry As System.Collections.DictionaryEntry In innerEx.Data
                                        WriteLog("CSetIpv6Setting Execute() Exception exception entry.Key : " & Convert.ToString(entry.Key))
                                        WriteLog("CSetIpv6Setting Execute() Exception exception entry.Value : " & Convert.ToString(entry.Value))
                                    Next
                                End If

                                WriteLog("CSetIpv6Setting Execute()  : OperationException <<<<")

                            Catch ex As Exception
                                ' Any other exception inside an attempt gets the same 6-second
                                ' pause and is logged. It does not end the item early; the
                                ' remaining attempts still run.
                                Thread.Sleep(6000)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.ToString : " & ex.ToString())
                                WriteLog("CSetIpv6Setting Execute() Exception ex.Message : " & ex.Message)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.StackTrace : " & ex.StackTrace)

                                WriteLog("CSetIpv6Setting Execute() Exception ex.HelpLink : " & ex.HelpLink)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.HResult : " & ex.HResult)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.Source : " & ex.Source)
                                WriteLog("CSetIpv6Setting Execute() Exception ex.TargetSite.Name : " & ex.TargetSite.Name)
                                For Each entry As System.Collections.DictionaryEntry In ex.Data
                                    WriteLog("CSetIpv6Setting Execute() Exception entry.Key : " & Convert.ToString(entry.Key))
                                    WriteLog("CSetIpv6Setting Execute() Exception entry.Value : " & Convert.ToString(entry.Value))
                                Next
                                Dim innerEx As Exception = ex.InnerException
                                If innerEx Is Nothing Then
                                    WriteLog("CSetIpv6Setting Execute() Exception Inner ex is null")
                                Else

                                    WriteLog("CSetIpv6Setting Execute() Exception exception.Message : " & innerEx.Message)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.StackTrace : " & innerEx.StackTrace)

                                    WriteLog("CSetIpv6Setting Execute() Exception exception.HelpLink : " & innerEx.HelpLink)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.HResult : " & innerEx.HResult)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.Source : " & innerEx.Source)
                                    WriteLog("CSetIpv6Setting Execute() Exception exception.TargetSite.Name : " & innerEx.TargetSite.Name)
                                    For Each entry As System.Collections.DictionaryEntry In innerEx.Data
                                        WriteLog("CSetIpv6Setting Execute() Exception exception entry.Key : " & Convert.ToString(entry.Key))
                                        WriteLog("CSetIpv6Setting Execute() Exception exception entry.Value : " & Convert.ToString(entry.Value))
                                    Next
                                End If
                            End Try
                        End If
                    Next
                    ' Stops at the first item whose three attempts all failed. For example, if the
                    ' router item (index 2) gets no reply three times, LastSettingItem stays
                    ' "IPv6Router", the global address is never sent, and Execute returns False.
                    If (result = False) Then
                        Exit For
                    End If
                Next

                ' Reaching here with True means all four items were answered, since any item
                ' failure leaves the loop early with False.
                Return result
            End If
        Catch ex As Exception
            ' Catches what the per-attempt handlers do not cover, such as the automatic SET, the
            ' pings, or helper calls. It logs the details and reports False instead of throwing.
            Debug.WriteLine(ex)
            WriteLog("CSetIpv6Setting Execute() Exception main ex.Message : " & ex.Message)
            WriteLog("CSetIpv6Setting Execute() Exception main ex.StackTrace : " & ex.StackTrace)

            WriteLog("CSetIpv6Setting Execute() Exception main ex.HelpLink : " & ex.HelpLink)
            WriteLog("CSetIpv6Setting Execute() Exception main ex.HResult : " & ex.HResult)
            WriteLog("CSetIpv6Setting Execute() Exception main ex.Source : " & ex.Source)
            WriteLog("CSetIpv6Setting Execute() Exception main ex.TargetSite.Name : " & ex.TargetSite.Name)
            For Each entry As System.Collections.DictionaryEntry In ex.Data
                WriteLog("CSetIpv6Setting Execute() Exception main entry.Key : " & Convert.ToString(entry.Key))
                WriteLog("CSetIpv6Setting Execute() Exception main entry.Value : " & Convert.ToString(entry.Value))
            Next
            Return False
        Finally
            ' Runs on every path, including the Return statements inside the Try. It only clears
            ' this method's local reference.
            vars = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Chooses an IGetSysNameSetting implementation from m_TargetSysOID. The tests run in the order
    ''' written, so an OID accepted by the first test gets that class even if it also matches a
    ''' later one. An OID accepted by none of the tests falls through to the last class.
    ''' </summary>
    Private Function createGetRequest() As IGetSysNameSetting

        If (CDefineTigris.IsTarget(Me.m_TargetSysOID)) Then
            Return New CGetSysNameSettingTigris
        ElseIf (Me.m_TargetSysOID.StartsWith("1.3.6.1.4.1.18334.1.")) Then
            Return New CGetSysNameSettingTougou
        ElseIf (CDefineTss2.IsTarget(Me.m_TargetSysOID)) Then
            Return New CGetSysNameSettingTss2
        Else
            Return New CGetSysNameSettingNDL
        End If

    End Function

    Public Sub Dispose()
    End Sub

End Class


'----------------IP設定クラス
Public Class CSetIpv6SettingTougou

#Region "メンバ変数"
    Private m_Result As Boolean
    Private m_SysOID As String
    Private m_IP As String

    Private m_NewIPv6AutoConfig As Boolean
    Private m_NewIPv6Global As String
    Private m_NewIPv6Local As String
    Private m_NewIPv6Router As String
    Private m_NewIPv6PrefixLength As Integer
#End Region

#Region "定数"
    ''' <summary>
    ''' Execute loops from 0 to SetCount - 1 and calls both SetIpRequest and GetSettingItemName with
    ''' each index. This count must therefore equal the number of cases those two methods handle
    ''' (currently four, indices 0 to 3).
    ''' </summary>
    Private Const IP_SETTING_COUNT As Integer = 4
    ''' <summary>
    ''' The automatic request writes 1 and manual index 0 writes 2 to the same object, as literals
    ''' equal to these two constants.
    ''' </summary>
    Private Const IPV6AUTOCONFIG_ENABLE As Integer = 1
    Private Const IPV6AUTOCONFIG_DISABLE As Integer = 2
#End Region

    Public Property NewIPv6AutoConfig() As Boolean
        Get
            Return m_NewIPv6AutoConfig
        End Get
        Set(ByVal value As Boolean)
            m_NewIPv6AutoConfig = value
        End Set
    End Property

    Public Property NewIPv6Global() As String
        Get
            Return m_NewIPv6Global
        End Get
        Set(ByVal value As String)
            m_NewIPv6Global = value
        End Set
    End Property

    Public Property NewIPv6Local() As String
        Get
            Return m_NewIPv6Local
        End Get
        Set(ByVal value As String)
            m_NewIPv6Local = value
        End Set
    End Property

    Public Property NewIPv6Router() As String
        Get
            Return m_NewIPv6Router
        End Get
        Set(ByVal value As String)
            m_NewIPv6Router = value
        End Set
    End Property

    Public Property NewIPv6PrefixLength() As Integer
        Get
            Return m_NewIPv6PrefixLength
        End Get
        Set(ByVal value As Integer)
            m_NewIPv6PrefixLength = value
        End Set
    End Property

    Public Property Result() As Boolean
        Get
            Return m_Result
        End Get
        Set(ByVal value As Boolean)
            m_Result = value
        End Set
    End Property
    ''' <summary>
    ''' Clears the caller's list and adds one variable writing integer 1 to the configuration
    ''' object. Afterwards the list holds only that variable, ready for a single SET.
    ''' </summary>
    Public Sub SetBootProtocolAutoRequest(ByRef variables As List(Of Variable))

        ' The same OID that SetIpRequest index 0 writes with 2, so automatic and manual modes both
        ' switch this object first.
        Dim oid As ObjectIdentifier = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.2.1")
        Dim data As Integer32 = New Integer32(1)
        Dim var As Variable = New Variable(oid, data)

        ' Cleared first so variables left from an earlier request are never sent along with this
        ' one.
        variables.Clear()
        variables.Add(var)

    End Sub

    ''' <summary>
    ''' Fixed at four items; Execute uses it as the manual loop bound.
    ''' </summary>
    Public ReadOnly Property SetCount() As Integer
        Get
            Return IP_SETTING_COUNT
        End Get
    End Property

    Public Property IP() As String
        Get
            Return m_IP
        End Get
        Set(ByVal value As String)
            m_IP = value
        End Set
    End Property

    ''' <summary>
    ''' Maps an index to the label stored in LastSettingItem. The index order must match
    ''' SetIpRequest so the label names the object actually sent.
    ''' </summary>
    Public Function GetSettingItemName(ByVal index As Integer) As String
        Dim value As String = ""

        Select Case index
            Case 0
                value = "IPv6AutoConfig"
            Case 1
                value = "IPv6PrefixLength"
            Case 2
                value = "IPv6Router"
            Case 3
                value = "IPv6Global"
        End Select

        ' Any index outside 0 to 3 returns an empty string, because no case assigns it.
        Return value

    End Function
    ''' <summary>
    ''' Clears the list, then adds exactly one variable for indices 0 to 3; any other index leaves
    ''' the list empty. Each case logs the OID it builds and the value it sends.
    ''' </summary>
    Public Sub SetIpRequest(ByVal index As Integer, ByRef variables As List(Of Variable))
        variables.Clear()

        Select Case index
            Case 0
                ' Resolves through the imported Debug class, so this goes to debug listeners, not
                ' to WriteLog.
                WriteLine("IPv6AutoConfig")
                Dim oid As ObjectIdentifier = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.2.1")
                ' Fixed value 2 rather than a property; as index 0 it is sent before the prefix
                ' length and the addresses.
                Dim data As Integer32 = New Integer32(2)
                Dim var As Variable = New Variable(oid, data)
                WriteLog("CSetIpV6SettingTougou Execute() var ID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.2.1")
                WriteLog("CSetIpV6SettingTougou Execute() data : " & data.ToString())
                variables.Add(var)
            Case 1
                Dim oid As ObjectIdentifier = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.6.1")
                ' Sent as a plain integer with no range check here; for example, a prefix length
                ' of 64 becomes Integer32(64).
                Dim data As Integer32 = New Integer32(m_NewIPv6PrefixLength)
                Dim var As Variable = New Variable(oid, data)
                WriteLog("CSetIpV6SettingTougou Execute() var ID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.6.1")
                WriteLog("CSetIpV6SettingTougou Execute() data : " & data.ToString())
                variables.Add(var)
            Case 2
                Dim oid As ObjectIdentifier = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.5.1")
                ' The router text is converted to bytes by IPUtility.IpV6StringToByteArray and
                ' sent as an octet string. The log line below shows the original text, not the
                ' bytes.
                Dim data As OctetString = New OctetString(IPUtility.IpV6StringToByteArray(m_NewIPv6Router))
                Dim var As Variable = New Variable(oid, data)
                WriteLog("CSetIpV6SettingTougou Execute() var ID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.5.1")
                WriteLog("CSetIpV6SettingTougou Execute() data : " & m_NewIPv6Router)
                variables.Add(var)
            Case 3
                Dim oid As ObjectIdentifier = New ObjectIdentifier("1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.3.1")
                ' Encoded the same way as the router address. This is the last manual item, so its
                ' success is what makes Execute return True.
                Dim data As OctetString = New OctetString(IPUtility.IpV6StringToByteArray(m_NewIPv6Global))
                Dim var As Variable = New Variable(oid, data)
                WriteLog("CSetIpV6SettingTougou Execute() var ID : 1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.3.1")
                WriteLog("CSetIpV6SettingTougou Execute() data : " & m_NewIPv6Global)
                variables.Add(var)

        End Select
    End Sub

End Class
