' Reads a device's name, location and IPv4/IPv6 settings over SNMPv1, handing request layout and
' reply parsing to a model-specific IGetSysNameSetting. Execute picks that strategy from the
' target sysObjectID and lets it fill the variable list. It then sends a Get with a one-minute
' timeout, feeds the reply back to the strategy, and repeats with an IPv6 list when the strategy
' supports it. The Get* and IPv6* properties read what the strategy parsed, so they mean something
' only after Execute. Port and CommunityName must be set before that call.
Imports System.Net
Imports Lextm.SharpSnmpLib
Imports System.ComponentModel
Imports Lextm.SharpSnmpLib.Messaging
Imports System.Threading
Imports System.Net.Sockets
Imports DRADEVIO.bt.psda.Core.Library.Logger

Public Class CSysNameGet
    Private m_SourceIP As String
    Private m_Port As Integer = 161
    Private m_ReadCommunityName As String
    Private m_Result As Boolean = False
    Private m_TargetSysOID As String
    ''' <summary>
    ''' Created anew on each Execute; stays Nothing until the first call.
    ''' </summary>
    Private oGetSysNameSetting As IGetSysNameSetting
    '-----------------------------------------------------
    'Sys Name Object
    Public ReadOnly Property GetSysName() As String
        Get

            ' Each of these getters falls back to a default while no strategy exists, that is,
            ' before Execute.
            If Me.oGetSysNameSetting Is Nothing Then
                Return ""
            End If
            Return Me.oGetSysNameSetting.SysName
        End Get
    End Property
    Public ReadOnly Property GetSysLocation() As String
        Get

            If Me.oGetSysNameSetting Is Nothing Then
                Return ""
            End If
            Return Me.oGetSysNameSetting.SysLocation
        End Get
    End Property
    Public ReadOnly Property GetSubnet As String
        Get
            If Me.oGetSysNameSetting Is Nothing Then
                Return ""
            End If
            Return Me.oGetSysNameSetting.Subnet
        End Get
    End Property

    Public ReadOnly Property GetGateway As String
        Get
            If Me.oGetSysNameSetting Is Nothing Then
                Return ""
            End If
            Return oGetSysNameSetting.Gateway
        End Get
    End Property
    Public ReadOnly Property GetBootProtocolEnable As Integer
        Get
            If Me.oGetSysNameSetting Is Nothing Then
                Return 0
            End If
            Return Me.oGetSysNameSetting.BootProtocolEnable
        End Get
    End Property
    Public ReadOnly Property GetBootProtocolAuto As Boolean
        Get
            ' Unlike the other getters, the default when no strategy exists is True, not False or
            ' 0.
            If Me.oGetSysNameSetting Is Nothing Then
                Return True
            End If
            Return Me.oGetSysNameSetting.IsBootProtocolAuto
        End Get
    End Property

    ''' <summary>
    ''' The IPv6 getters read the strategy directly, so Execute must have run first.
    ''' </summary>
    Public ReadOnly Property IPv6Enable As Boolean
        Get
            Return Me.oGetSysNameSetting.EnableIpv6
        End Get
    End Property

    Public ReadOnly Property IPv6AutoConfig As Boolean
        Get
            Return Me.oGetSysNameSetting.IsIpv6Auto
        End Get
    End Property

    Public ReadOnly Property IPv6Global As String
        Get
            ' A missing address yields an empty string; otherwise the text is lower-cased, so
            ' "FE80::1" becomes "fe80::1".
            If Me.oGetSysNameSetting.IpV6Global Is Nothing Then
                Return ""
            End If
            Return Me.oGetSysNameSetting.IpV6Global.ToLower
        End Get
    End Property
    Public ReadOnly Property IPv6Local As String
        Get
            If Me.oGetSysNameSetting.Ipv6Local Is Nothing Then
                Return ""
            End If
            Return Me.oGetSysNameSetting.Ipv6Local.ToLower
        End Get
    End Property

    Public ReadOnly Property IPv6Router As String
        Get
            If Me.oGetSysNameSetting.Ipv6Router Is Nothing Then
                Return ""
            End If
            Return Me.oGetSysNameSetting.Ipv6Router.ToLower
        End Get
    End Property

    Public ReadOnly Property IPv6PrefixLength As Integer
        Get
            Return Me.oGetSysNameSetting.Ipv6Prefix
        End Get
    End Property

    Public Property CommunityName As String
        Get
            Return m_ReadCommunityName
        End Get
        Set(value As String)
            m_ReadCommunityName = value
        End Set

    End Property
    ''' <summary>
    ''' Changing this before Execute changes which strategy createSetRequest builds.
    ''' </summary>
    Public Property TaretSysOID As String
        Get
            Return m_TargetSysOID
        End Get
        Set(value As String)
            m_TargetSysOID = value
        End Set
    End Property

    Public Property Port As Integer
        Get
            Return Me.m_Port
        End Get
        Set(value As Integer)
            Me.m_Port = value
        End Set
    End Property

    Public Sub New(ByVal sourceIP As String, ByVal readCommunityName As String, ByVal sysObjectID As String)
        m_SourceIP = sourceIP
        m_ReadCommunityName = readCommunityName
        m_TargetSysOID = sysObjectID
    End Sub
    Public Function Execute() As Boolean
        Dim vList As New List(Of Variable)
        Dim devicepoint As IPEndPoint
        ' Parse runs outside the Try, so a malformed address throws to the caller instead of
        ' returning False.
        devicepoint = New IPEndPoint(IPAddress.Parse(m_SourceIP), m_Port)
        CLogger.WriteLog("CSysNameGet Execute() m_SourceIP : " + m_SourceIP)
        CLogger.WriteLog("CSysNameGet Execute() m_Port : " + CType(m_Port, String))
        Dim readCommunityName As New OctetString(m_ReadCommunityName)
        ' The community name itself is not written to the log, only asterisks.
        CLogger.WriteLog("CSysNameGet Execute() m_ReadCommunityName : ********")
        Dim timeout As Integer = 60000  'タイムアウト１分
        Dim version As VersionCode = VersionCode.V1 '固定でV1
        Dim result As IList(Of Variable)
        Try

            ' A fresh strategy on every call, so values parsed by an earlier Execute are
            ' discarded.
            Me.oGetSysNameSetting = createSetRequest()

            'Get Ipv4 and sub-net address 
            Try
                ' The strategy appends its own OIDs to vList; any exception in this IPv4 round
                ' makes the whole call return False.
                Me.oGetSysNameSetting.SetRequest(vList)

                result = Messenger.Get(version, devicepoint, readCommunityName, vList, timeout)

                Me.oGetSysNameSetting.OnGetIpResponse(result)

            Catch ex As Exception
                CLogger.WriteLog("CSysNameGet Execute() catch0 ex.Message : " + ex.Message)
                CLogger.WriteLog("CSysNameGet Execute() catch0 ex.StackTrace : " + ex.StackTrace)
                Debug.WriteLine(ex)
                Return False

            End Try

            'get ipv6 data
            If Me.oGetSysNameSetting.SupportIpv6Request Then
                Try
                    ' vList is reused here without clearing. Whether the IPv4 bindings stay is up
                    ' to SetRequestForV6. The reply goes through the same OnGetIpResponse, which
                    ' must tell the bindings apart itself.
                    Me.oGetSysNameSetting.SetRequestForV6(vList)

                    result = Messenger.Get(version, devicepoint, readCommunityName, vList, timeout)

                    Me.oGetSysNameSetting.OnGetIpResponse(result)

                Catch ex As Exception
                    CLogger.WriteLog("CSysNameGet Execute() catch1 ex.Message : " + ex.Message)
                    CLogger.WriteLog("CSysNameGet Execute() catch1 ex.StackTrace : " + ex.StackTrace)
                    Debug.WriteLine(ex)
                    Return False

                End Try
            End If

            ' Success is whatever the strategy concluded from the replies, not merely that Get
            ' returned.
            Return Me.oGetSysNameSetting.Result

        Catch ex As Exception
            CLogger.WriteLog("CSysNameGet Execute() catch2 ex.Message : " + ex.Message)
            CLogger.WriteLog("CSysNameGet Execute() catch2 ex.StackTrace : " + ex.StackTrace)
            Debug.WriteLine(ex)
            Return False

        Finally
            ' The Finally runs after each Return above; clearing these locals does not change the
            ' result.
            vList = Nothing
            result = Nothing

        End Try
    End Function

    ''' <summary>
    ''' The first match wins, so order matters: Fiery is tested first, then Tigris, then the 18334.1
    ''' prefix. An ID that passes both the Tigris test and the prefix test gets the Tigris strategy.
    ''' Tss2 is checked only for IDs outside that prefix, and anything unmatched gets the NDL
    ''' strategy.
    ''' </summary>
    Private Function createSetRequest() As IGetSysNameSetting
        If CDefineFiery.IsFiery(Me.m_TargetSysOID) = True Then
            CLogger.WriteLog("CSysNameGet createSetRequest() m_TargetSysOID : " + Me.m_TargetSysOID)
            CLogger.WriteLog("CSysNameGet createSetRequest() CGetSysNameSettingFiery")
            Return New CGetSysNameSettingFiery
        ElseIf CDefineTigris.IsTarget(Me.m_TargetSysOID) = True Then
            CLogger.WriteLog("CSysNameGet createSetRequest() m_TargetSysOID : " + Me.m_TargetSysOID)
            CLogger.WriteLog("CSysNameGet createSetRequest() CGetSysNameSettingTigris")
            Return New CGetSysNameSettingTigris
        ElseIf Me.m_TargetSysOID.StartsWith("1.3.6.1.4.1.18334.1.") = True Then
            CLogger.WriteLog("CSysNameGet createSetRequest() m_TargetSysOID : 1.3.6.1.4.1.18334.1.")
            CLogger.WriteLog("CSysNameGet createSetRequest() CGetSysNameSettingTougou")
            Return New CGetSysNameSettingTougou
        ElseIf CDefineTss2.IsTarget(Me.m_TargetSysOID) = True Then
            CLogger.WriteLog("CSysNameGet createSetRequest() m_TargetSysOID : " + Me.m_TargetSysOID)
            CLogger.WriteLog("CSysNameGet createSetRequest() CGetSysNameSettingTss2")
            Return New CGetSysNameSettingTss2
        End If
        CLogger.WriteLog("CSysNameGet createSetRequest() CGetSysNameSettingNDL")
        Return New CGetSysNameSettingNDL

    End Function
    ''' <summary>
    ''' Holds no resources.
    ''' </summary>
    Public Sub Dispose()

    End Sub
End Class
