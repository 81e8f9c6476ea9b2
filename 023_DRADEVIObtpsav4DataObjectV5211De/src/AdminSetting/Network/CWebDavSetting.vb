' Carries WebDAV settings for XML exchange: an on/off switch, a timeout, a character-set choice, a
' chunked-send switch, and nested proxy, remote-care proxy and verification-strength objects.
' Switches are stored as "On"/"Off" text that XmlSerializer writes. IsEnable and IsChunkSendEnable
' are XmlIgnore Boolean views over the same fields. Copy clones the nested objects through their
' own Copy methods, and Equals walks the same seven properties, so both must change together when
' a property is added.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' WebDAV設定情報クラス
    ''' </summary>
    <XmlType("WebDavSetting")> _
    Public Class CWebDavSetting

#Region "Constants Declaration"
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
        ''' <summary>
        ''' Public so callers can compare CertificationCharSet with these two named values. The
        ''' setter does not restrict the property to them.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
#End Region

#Region "Properties Declaration"

        ''' <summary>
        ''' Enable プロパティ
        ''' </summary>
        ''' <value>WebDAV有効無効</value>
        ''' <returns>WebDAV有効無効</returns>
        <XmlElement("Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Default "Off", so IsEnable reads False on a new instance.
        ''' </summary>
        Private myEnable As String = FUNC_STATUS_OFF

        ''' <summary>
        ''' Proxy プロパティ
        ''' </summary>
        ''' <value>プロキシ</value>
        ''' <returns>プロキシ</returns>
        <XmlElement("Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As CWebDavProxy)
                myProxy = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so Copy and Equals can dereference it at once. Setting it to
        ''' Nothing makes both of them raise NullReferenceException.
        ''' </summary>
        Private myProxy As New CWebDavProxy

        ''' <summary>
        ''' RemoteCareProxy プロパティ
        ''' </summary>
        ''' <value>プロキシ</value>
        ''' <returns>プロキシ</returns>

        Public Property RemoteCareProxy() As CRemoteCareProxy
            Get
                Return myRemoteCareProxy
            End Get
            Set(ByVal value As CRemoteCareProxy)
                myRemoteCareProxy = value
            End Set
        End Property
        ''' <summary>
        ''' RemoteCareProxy has no XmlElement attribute, but as a public read/write property
        ''' XmlSerializer still writes it, using the property name as the element name. Creating it
        ''' eagerly keeps Copy and Equals away from Nothing.
        ''' </summary>
        Private myRemoteCareProxy As New CRemoteCareProxy

        ''' <summary>
        ''' TimeOut プロパティ
        ''' </summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        <XmlElement("TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' Held as text with default "5"; nothing here parses or range-checks it.
        ''' </summary>
        Private myTimeOut As String = "5"

        ''' <summary>
        ''' CertificationCharSet プロパティ
        ''' </summary>
        ''' <value>認証文字セット</value>
        ''' <returns>認証文字セット</returns>
        <XmlElement("CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal value As String)
                myCertificationCharSet = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as DEF_CERTIFICATIONCHARSET_OTHER, so an untouched instance serializes "Other".
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER

        ''' <summary>
        ''' VerificationStrength プロパティ
        ''' </summary>
        ''' <value>検証強度</value>
        ''' <returns>検証強度</returns>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' Like RemoteCareProxy, it is serialized under its property name and created up front for
        ''' Copy and Equals.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength

        ''' <summary>
        ''' ChunkSend プロパティ
        ''' </summary>
        ''' <value>ChunkSendの有効無効 (Defalutは無効 "Off")</value>
        ''' <returns>ChunkSendの有効無効</returns>
        ''' <remarks>XML属性:有効無効</remarks>
        <XmlElement("ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return myChunkSend
            End Get
            Set(ByVal value As String)
                myChunkSend = value
            End Set
        End Property
        ''' <summary>ChunkSend有効・無効の設定の値(デフォルトは無効(off))</summary>
        Private myChunkSend As String = FUNC_STATUS_OFF

#End Region

#Region "Method"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CWebDavSetting
            ' Plain strings are assigned directly, which is enough because strings are immutable.
            ' Proxy, RemoteCareProxy and VerificationStrength go through each type's own Copy
            ' instead of sharing the reference.
            Dim objInfo As New CWebDavSetting
            With objInfo
                .Enable = Enable
                .Proxy = Proxy.Copy
                .RemoteCareProxy = RemoteCareProxy.Copy
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
                .VerificationStrength = VerificationStrength.Copy
                .ChunkSend = ChunkSend
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            ' Tests the properties in declaration order and returns False at the first mismatch.
            ' Strings compare ordinally and case-sensitively, and the nested objects use their own
            ' Equals. objInfo and every property of this instance must be non-Nothing, or
            ' NullReferenceException is raised.
            With objInfo
                ' Enable
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If

                ' Proxy
                If (Me.Proxy.Equals(.Proxy) = False) Then
                    Return False
                End If

                ' RemoteCareProxy
                If (Me.RemoteCareProxy.Equals(.RemoteCareProxy) = False) Then
                    Return False
                End If

                ' TimeOut
                If (Me.TimeOut.Equals(.TimeOut) = False) Then
                    Return False
                End If

                ' CertificationCharSet
                If (Me.CertificationCharSet.Equals(.CertificationCharSet) = False) Then
                    Return False
                End If

                ' VerificationStrength
                If (Me.VerificationStrength.Equals(.VerificationStrength) = False) Then
                    Return False
                End If

                ' ChunkSend
                If (Me.ChunkSend.Equals(.ChunkSend) = False) Then
                    Return False
                End If
            End With

            ' Reached only after all seven comparisons pass.
            Return True
        End Function

#End Region

#Region "Property IsEnable"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any text other than exactly "Off" counts as enabled. For example, Enable = "" or
                ' Nothing makes IsEnable return True, because VB's = treats Nothing as empty text,
                ' which differs from "Off".
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing through this property replaces whatever text was stored with exactly
                ' "On" or "Off".
                If value = True Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

#Region "Property IsChunkSendEnable"
        ''' <summary>
        ''' ChunkSendEnable有効/無効状態を取得します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Same rule as IsEnable: only the exact text "Off" reads as False, so a stored
                ' value such as "Disabled" reads as enabled.
                If myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores "On" for True and "Off" for False, the two forms the getter
                ' distinguishes.
                If value = True Then
                    myChunkSend = FUNC_STATUS_ON
                Else
                    myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
