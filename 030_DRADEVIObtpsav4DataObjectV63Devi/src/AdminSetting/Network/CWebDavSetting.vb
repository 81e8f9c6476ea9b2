' Groups the WebDAV client settings into one serializable object: an On/Off function switch, a
' proxy, a remote care proxy, a timeout, a certification character set, verification strength
' settings and an On/Off chunked-send switch. The switches are stored as "On"/"Off" text, and
' IsEnable and IsChunkSendEnable give Boolean views that XmlIgnore keeps out of XML. Copy builds a
' new object, assigning the strings and calling Copy on each nested settings object. Equals walks
' the same seven properties in the same order and defers to each nested object's own Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    ''' <summary>
    ''' Sets the serialized XML type name to WebDavSetting rather than the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType("WebDavSetting")> _
    Public Class CWebDavSetting

#Region "定数の宣言"
        ''' <summary>機能の状態：有効</summary>
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>機能の状態：無効</summary>
        Private Const FUNC_STATUS_OFF As String = "Off"
        ''' <summary>認証文字コードの初期値</summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        ''' <summary>その他設定の初期値</summary>
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
#End Region


#Region "構造体"
        '------------------------------------------------------------------------------
        'Description:WebDav機能使用
        '------------------------------------------------------------------------------
        Private myEnable As String = FUNC_STATUS_OFF
        ''' <summary>WebDav機能使用取得プロパティ</summary>
        <System.Xml.Serialization.XmlElement("Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' The value is stored as given. IsEnable reads anything other than exactly "Off"
                ' as enabled.
                myEnable = value
            End Set
        End Property

        '------------------------------------------------------------------------------
        'Description:Webdav Proxy情報
        '------------------------------------------------------------------------------
        Private myProxy As New CWebDavProxy
        ''' <summary>Webdav Proxy情報取得プロパティ</summary>
        <System.Xml.Serialization.XmlElement("Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Get
                ' Returns the held instance itself, not a copy, so changes made to the returned
                ' proxy change this setting directly. Copy produces an independent object.
                Return myProxy
            End Get
            Set(ByVal value As CWebDavProxy)
                myProxy = value
            End Set
        End Property

        '------------------------------------------------------------------------------
        'Description:プロクロック・リモートケアプロキシ
        '------------------------------------------------------------------------------
        Private myRemoteCareProxy As New CRemoteCareProxy
        ''' <summary>プロクロック・リモートケアプロキシ取得プロパティ</summary>
        Public Property RemoteCareProxy() As CRemoteCareProxy
            Get
                ' This property has no XmlElement attribute, so XmlSerializer writes it under its
                ' property name, RemoteCareProxy.
                Return myRemoteCareProxy
            End Get
            Set(ByVal value As CRemoteCareProxy)
                myRemoteCareProxy = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:タイムアウト情報
        '------------------------------------------------------------------------------
        Private myTimeOut As String = "5"
        ''' <summary>タイムアウト情報取得プロパティ</summary>
        <System.Xml.Serialization.XmlElement("TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                ' Kept as text with a default of "5"; no parsing or range check happens here.
                myTimeOut = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:認証文字コード
        '------------------------------------------------------------------------------
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        ''' <summary>認証文字コード取得プロパティ</summary>
        <System.Xml.Serialization.XmlElement("CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            'その他の時、設定値を「Utf8」にして返す場合が有る為、書き込み許可に変更
            Set(ByVal value As String)
                myCertificationCharSet = value
            End Set
        End Property


        '------------------------------------------------------------------------------
        'Description:認証強化設定
        '------------------------------------------------------------------------------
        Private myVerificationStrength As New CVerificationStrength
        ''' <summary>認証強化設定取得プロパティ</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:分割データ送信
        '------------------------------------------------------------------------------
        Private myChunkSend As String = FUNC_STATUS_OFF
        ''' <summary>分割データ送信取得プロパティ</summary>
        <System.Xml.Serialization.XmlElement("ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return myChunkSend
            End Get
            Set(ByVal value As String)
                myChunkSend = value
            End Set
        End Property

        ''' <summary>WebDav機能使用取得プロパティ</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" means disabled, so an empty string or "off" reads as
                ' True. This is the opposite test from CWebDavServerSetting.IsEnable, where only
                ' "On" means enabled.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>分割データ送信取得プロパティ</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Follows the same rule as IsEnable: anything except exactly "Off" (for example
                ' "") counts as chunked sending switched on.
                If myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the constants back, so after any set, ChunkSend holds "On" or
                ' "Off".
                If value = True Then
                    myChunkSend = FUNC_STATUS_ON
                Else
                    myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property

#End Region

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>WebDav設定 コピーメソッド</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavSetting
            ' The three nested objects are taken from their own Copy methods, so Proxy in the
            ' result is a new CWebDavProxy rather than the same instance. The strings are
            ' immutable and are assigned directly.
            Dim retObj As New CWebDavSetting

            With retObj
                .Enable = Me.Enable
                .Proxy = Me.Proxy.Copy
                .RemoteCareProxy = Me.RemoteCareProxy.Copy
                .TimeOut = Me.TimeOut
                .CertificationCharSet = Me.CertificationCharSet
                .VerificationStrength = Me.VerificationStrength.Copy
                .ChunkSend = Me.ChunkSend

            End With

            Return retObj
        End Function

        ''' <summary>WebDav設定 比較メソッド</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean

            ' String properties are compared with String.Equals, which is ordinal and
            ' case-sensitive. So "on" and "On" differ here even though IsEnable reads both as
            ' True. Both objInfo and every property of this instance must be non-Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                ' This call resolves to CWebDavProxy.Equals(CWebDavProxy), which compares the
                ' proxy field by field rather than by reference.
                If Not Me.Proxy.Equals(.Proxy) Then Return False
                If Not Me.RemoteCareProxy.Equals(.RemoteCareProxy) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.CertificationCharSet.Equals(.CertificationCharSet) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.ChunkSend.Equals(.ChunkSend) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
