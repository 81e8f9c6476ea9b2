' Holds the WebDAV settings, serialized under the type name WebDavSetting: an On/Off enable
' switch, proxy and remote-care proxy children, a timeout in seconds, a certification
' character-set choice, a verification-strength child and an On/Off chunked-send switch. The
' constructor creates the three children, and Copy and Equals copy and compare them through their
' own methods alongside the plain strings. IsEnable and IsChunkSendEnable are Boolean views over
' the two switches and are left out of serialization. They write "On" or "Off", and they read any
' text other than "Off" as enabled.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' <para>[uP-Extend/WebDAV]WebDAV設定</para>
    ''' <para>Version      : 3.0</para>
    ''' </summary>
    <XmlTypeAttribute(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting
#Region "定数"
        ''' <summary>機能有効、無効(ON=有効／OFF=無効)</summary>
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>機能有効、無効(ON=有効／OFF=無効)</summary>
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>文字列の符号化方式の設定</summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        ''' <summary>文字列の符号化方式の設定</summary>
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
#End Region

#Region "変数"
        ''' <summary>WebDAV設定の有効／無効</summary>
        Private myEnable As String = FUNC_STATUS_OFF

        ''' <summary>プロキシサーバー設定</summary>
        Private myProxy As CWebDavProxy

        ''' <summary>RemoteCareプロキシサーバー設定</summary>
        Private myRemoteCareProxy As CRemoteCareProxy

        ''' <summary>通信タイムアウト時間(Sec)</summary>
        Private myTimeOut As String = "5"
        ''' <summary>CertificationCharSet</summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        ''' <summary>CVerificationStrength設定</summary>
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>チャンク送信使用設定</summary>
        Private myChunkSend As String = FUNC_STATUS_OFF
#End Region

#Region "プロパティ"
        ''' <summary>WebDAV設定の有効／無効</summary>
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>プロキシサーバー設定</summary>
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Set(ByVal Value As CWebDavProxy)
                myProxy = Value
            End Set
            Get
                Return myProxy
            End Get
        End Property
        ''' <summary>RemoteCareプロキシサーバー設定</summary>
        Public Property RemoteCareProxy() As CRemoteCareProxy
            Set(ByVal Value As CRemoteCareProxy)
                myRemoteCareProxy = Value
            End Set
            Get
                Return myRemoteCareProxy
            End Get
        End Property

        ''' <summary>通信タイムアウト時間(Sec)</summary>
        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Set(ByVal Value As String)
                ' The timeout is kept as text with no range or number check, so "5" and "05" are
                ' different values to Equals.
                myTimeOut = Value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property
        ''' <summary>CertificationCharSet</summary>
        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Set(ByVal Value As String)
                ' Any text is stored as given. The value is not limited to the two
                ' DEF_CERTIFICATIONCHARSET constants.
                myCertificationCharSet = Value
            End Set
            Get
                Return myCertificationCharSet
            End Get
        End Property
        ''' <summary>CVerificationStrength設定</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
            Get
                Return myVerificationStrength
            End Get
        End Property
        ''' <summary>チャンク送信使用設定</summary>
        <XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Set(ByVal Value As String)
                myChunkSend = Value
            End Set
            Get
                Return myChunkSend
            End Get
        End Property
#End Region

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The three children exist from construction on. Copy and Equals call into them
            ' without null checks, so assigning Nothing to any of them later would make those
            ' methods raise NullReferenceException.
            myProxy = New CWebDavProxy()
            myVerificationStrength = New CVerificationStrength()
            myRemoteCareProxy = New CRemoteCareProxy()
        End Sub

        ''' <summary>クローン作成メソッド</summary>
        ''' <returns>コピーされた自身のクローン</returns>
        Public Function Copy() As CWebDavSetting
            ' String fields are copied by reference because strings are immutable. The children
            ' are replaced with their own Copy results, so the clone shares no child object with
            ' this instance.
            Dim tmp As CWebDavSetting = New CWebDavSetting()
            With tmp
                .Enable = Me.Enable
                .Proxy = Me.Proxy.Copy()
                .RemoteCareProxy = Me.RemoteCareProxy.Copy()
                .TimeOut = Me.TimeOut
                .CertificationCharSet = Me.CertificationCharSet
                .VerificationStrength = Me.VerificationStrength.Copy()
                .ChunkSend = Me.ChunkSend
            End With
            Return tmp
        End Function

        ''' <summary>同値比較メソッド</summary>
        ''' <param name="objInfo">設定情報格納クラスオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            With objInfo
                ' The checks stop at the first difference. Strings compare ordinally, so "Off" and
                ' "off" differ, and objInfo and each of Me's members must be non-null.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Proxy.Equals(.Proxy) Then Return False
                If Not Me.RemoteCareProxy.Equals(.RemoteCareProxy) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.CertificationCharSet.Equals(.CertificationCharSet) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.ChunkSend.Equals(.ChunkSend) Then Return False
            End With

            Return True
        End Function

#Region " I/F互換用 "
        ''' <summary>WebDAV設定の有効／無効</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Whatever text was stored before, this setter leaves only "On" or "Off".
                If value = False Then
                    Me.Enable = FUNC_STATUS_OFF
                Else
                    Me.Enable = FUNC_STATUS_ON
                End If
            End Set
            Get
                ' Only the exact text "Off" reads as disabled. An empty string, Nothing or "on"
                ' all read as enabled, and Enable = "Disabled" also gives IsEnable = True.
                If Enable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Boolean view of ChunkSend, ignored by XML serialization. A fresh instance reads False
        ''' because the field starts as "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Set(ByVal value As Boolean)
                If value = False Then
                    Me.ChunkSend = FUNC_STATUS_OFF
                Else
                    Me.ChunkSend = FUNC_STATUS_ON
                End If
            End Set
            Get
                ' Same rule as IsEnable: any text except "Off", including an empty string, counts
                ' as on.
                If ChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property
#End Region

    End Class
End Namespace
