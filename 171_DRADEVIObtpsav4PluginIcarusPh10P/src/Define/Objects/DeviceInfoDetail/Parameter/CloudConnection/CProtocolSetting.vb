' Sits above the per-protocol setting classes and holds one instance each of the XMPP, HTTP
' tunnelling, HTTP, SNMP and cloud connection proxy settings, all created with the instance. Copy
' and Equals do no item work of their own. They call the same method on each of the five
' sub-settings, which in turn work down to their CDefineItem and verification strength members.
' One call here therefore copies or compares the whole tree below it, in the order the fields are
' declared.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection


    ''' <summary>
    ''' プロトコル設定
    ''' </summary>
    Public Class CProtocolSetting

#Region "field"

        ''' <summary>
        ''' XMPP設定
        ''' </summary>
        Private myXmppSetting As New CXmppSetting

        ''' <summary>
        ''' HTTPトンネル設定
        ''' </summary>
        Private myHttpTunnelSetting As New CHttpTunnelSetting

        ''' <summary>
        ''' HTTP設定
        ''' </summary>
        Private myHttpSetting As New CHttpSetting

        ''' <summary>
        ''' SNMP設定
        ''' </summary>
        Private mySnmpSetting As New CSnmpSetting

        ''' <summary>
        ''' Proxy setting for the cloud connection, created with the instance like the other four
        ''' sub-settings, and copied and compared last.
        ''' </summary>
        Private myProxySetting As New CCloudConnectionProxySetting

#End Region

#Region "property"
        ''' <summary>
        ''' XMPP設定
        ''' </summary>
        Public Property XmppSetting() As CXmppSetting
            Get
                Return myXmppSetting
            End Get
            Set(ByVal value As CXmppSetting)
                myXmppSetting = value
            End Set
        End Property

        ''' <summary>
        ''' HTTPトンネル設定
        ''' </summary>
        Public Property HttpTunnelSetting() As CHttpTunnelSetting
            Get
                ' Returns the held sub-setting object, so edits made through it change this
                ' protocol setting in place.
                Return myHttpTunnelSetting
            End Get
            Set(ByVal value As CHttpTunnelSetting)
                myHttpTunnelSetting = value
            End Set
        End Property

        ''' <summary>
        ''' HTTP設定
        ''' </summary>
        Public Property HttpSetting() As CHttpSetting
            Get
                Return myHttpSetting
            End Get
            Set(ByVal value As CHttpSetting)
                myHttpSetting = value
            End Set
        End Property

        ''' <summary>
        ''' SNMP設定
        ''' </summary>
        Public Property SnmpSetting() As CSnmpSetting
            Get
                Return mySnmpSetting
            End Get
            Set(ByVal value As CSnmpSetting)
                mySnmpSetting = value
            End Set
        End Property

        ''' <summary>
        ''' CloudConnectionプロキシ設定
        ''' </summary>
        Public Property ProxySetting() As CCloudConnectionProxySetting
            Get
                Return myProxySetting
            End Get
            Set(ByVal value As CCloudConnectionProxySetting)
                myProxySetting = value
            End Set
        End Property
#End Region

#Region "method"

        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CProtocolSetting
            ' The function name is the return variable, and each default sub-setting of the New
            ' instance is replaced by a copy below.
            Copy = New CProtocolSetting

            With Copy
                ' XmppSetting.Copy also copies its nested certificate verification strength, and
                ' HttpTunnelSetting.Copy copies its three verification strength objects.
                .XmppSetting = Me.XmppSetting.Copy()
                .HttpTunnelSetting = Me.HttpTunnelSetting.Copy()
                .HttpSetting = Me.HttpSetting.Copy()
                .SnmpSetting = Me.SnmpSetting.Copy()
                .ProxySetting = Me.ProxySetting.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CProtocolSetting) As Boolean

            With objInfo
                ' Comparison descends into each sub-setting's Equals and returns False at the
                ' first sub-setting that differs. For example, a changed SNMP timeout fails at the
                ' fourth check after XMPP, tunnelling and HTTP have matched. objInfo and every
                ' sub-setting on both sides must be non-Nothing.
                If (Me.XmppSetting.Equals(.XmppSetting) = False) Then Return False
                If (Me.HttpTunnelSetting.Equals(.HttpTunnelSetting) = False) Then Return False
                If (Me.HttpSetting.Equals(.HttpSetting) = False) Then Return False
                If (Me.SnmpSetting.Equals(.SnmpSetting) = False) Then Return False
                If (Me.ProxySetting.Equals(.ProxySetting) = False) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
