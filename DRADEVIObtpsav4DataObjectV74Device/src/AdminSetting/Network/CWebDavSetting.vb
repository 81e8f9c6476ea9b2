' Carries one serializable bundle of five text settings and three nested setting objects, each
' defaulted in the constructor. Copy makes a new instance, assigns the texts straight across and
' duplicates every nested object through its own Copy; Equals visits the same eight fields in
' declaration order and stops at the first difference. IsEnable and IsChunkSendEnable are
' XmlIgnore Boolean faces of the Enable and ChunkSend texts, so XML holds On/Off while code works
' with flags. Copy and Equals expect no field to be Nothing, which holds after construction unless
' a setter stores Nothing.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' クラス名:    WebDavSetting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting

#Region "定数宣言"
        ''' <summary>
        ''' Only these texts are written by the Boolean setters, yet the getters compare only
        ''' against "Off", so "", Nothing or "on" all count as enabled.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"   ' 機能状態「有効」
        Private Const FUNC_STATUS_OFF As String = "Off" ' 機能状態「無効」
        ''' <summary>認証文字コード UTF-8</summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        ''' <summary>認証文字コード その他</summary>
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
        ''' <summary>HTTPバージョン 1</summary>
        Public Const DEF_HTTP_VERSION_SETTING_V1 As String = "HttpV1"
        ''' <summary>HTTPバージョン 2/1</summary>
        Public Const DEF_HTTP_VERSION_SETTING_V2N1 As String = "HttpV2n1"
#End Region

#Region "メンバー変数の宣言"
        ''' <summary>
        ''' On/Off text so the Enable element in XML is readable; IsEnable reads and writes this
        ''' same field.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Created by the constructor; Copy and Equals call into it without a null check, so it
        ''' must never be set to Nothing.
        ''' </summary>
        Private myProxy As Parameter.CWebDavProxy
        Private myRemoteCareProxy As Parameter.CRemoteCareProxy
        ''' <summary>
        ''' Text with a default of "5" that this class neither parses nor bounds; callers turning it
        ''' into a number must handle non-numeric text.
        ''' </summary>
        Private myTimeOut As String
        ''' <summary>
        ''' Meant to hold one of the two DEF_CERTIFICATIONCHARSET_* texts, starting as OTHER;
        ''' assignment is unchecked.
        ''' </summary>
        Private myCertificationCharSet As String
        ''' <summary>
        ''' Meant to hold a DEF_HTTP_VERSION_SETTING_* text, starting as V1; assignment is
        ''' unchecked.
        ''' </summary>
        Private myHTTPVersionSetting As String
        Private myVerificationStrength As Parameter.CVerificationStrength
        Private myChunkSend As String
#End Region

#Region "プロパティの宣言"
        ''' <summary>機能有効</summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                ' Any text is stored as given; IsEnable then reports True unless it is exactly
                ' "Off".
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>プロキシ設定</summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As Parameter.CWebDavProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal Value As Parameter.CWebDavProxy)
                Me.myProxy = Value
            End Set
        End Property

        ''' <summary>リモートケア用プロキシ設定</summary>
        ''' <remarks></remarks>
        Public Property RemoteCareProxy() As Parameter.CRemoteCareProxy
            Get
                Return Me.myRemoteCareProxy
            End Get
            Set(ByVal Value As Parameter.CRemoteCareProxy)
                ' Without an XmlElement attribute the serializer uses the property name as this
                ' element's name.
                Me.myRemoteCareProxy = Value
            End Set
        End Property

        ''' <summary>タイムアウト</summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>認証文字コード</summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return Me.myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                Me.myCertificationCharSet = Value
            End Set
        End Property

        ''' <summary>HTTPバージョン設定</summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="HTTPVersionSetting")> _
        Public Property HTTPVersionSetting() As String
            Get
                Return Me.myHTTPVersionSetting
            End Get
            Set(ByVal Value As String)
                Me.myHTTPVersionSetting = Value
            End Set
        End Property

        ''' <summary>証明書検証強度</summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                ' Serialized under its property name too, as no XmlElement attribute is set.
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>チャンク送信</summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return Me.myChunkSend
            End Get
            Set(ByVal Value As String)
                Me.myChunkSend = Value
            End Set
        End Property
#End Region

#Region "公開メソッドの宣言"
        ''' <summary>
        ''' コンストラクタ。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field is given a non-Nothing value here, which Copy and Equals need because
            ' they call members of each field unchecked.
            Me.myEnable = FUNC_STATUS_OFF
            Me.myProxy = New Parameter.CWebDavProxy
            Me.myRemoteCareProxy = New Parameter.CRemoteCareProxy
            ' Default timeout text; this class defines no unit or permitted range.
            Me.myTimeOut = "5"
            Me.myCertificationCharSet = DEF_CERTIFICATIONCHARSET_OTHER
            Me.myHTTPVersionSetting = DEF_HTTP_VERSION_SETTING_V1
            Me.myVerificationStrength = New Parameter.CVerificationStrength
            Me.myChunkSend = FUNC_STATUS_OFF
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavSetting
            ' The copy begins with constructor defaults and then all eight fields are overwritten,
            ' so any field left out below would keep its default rather than the source value.
            Dim objNew As New CWebDavSetting
            objNew.Enable = Me.Enable
            ' Nested objects are duplicated through their own Copy instead of being assigned;
            ' strings are assigned as is since .NET strings are immutable.
            objNew.Proxy = Me.Proxy.Copy
            objNew.RemoteCareProxy = Me.RemoteCareProxy.Copy
            objNew.TimeOut = Me.TimeOut
            objNew.CertificationCharSet = Me.CertificationCharSet
            objNew.HTTPVersionSetting = Me.HTTPVersionSetting
            objNew.VerificationStrength = Me.VerificationStrength.Copy
            objNew.ChunkSend = Me.ChunkSend
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較をします。
        ''' </summary>
        ''' <param name="objInfo">管理者設定WebDavSettingオブジェクト。 </param>
        ''' <returns>objInfoと同一ならTrue。</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean

            ' objInfo must not be Nothing, as its Enable is read immediately, and this instance's
            ' string fields must not be Nothing, as String.Equals is called on them. The
            ' comparison is ordinal and case-sensitive, so ChunkSend "on" and "On" are unequal
            ' though IsChunkSendEnable reads both as True.
            Dim _WebDavSetting As CWebDavSetting = objInfo

            If Me.Enable.Equals(_WebDavSetting.Enable) = False Then
                Return False
            End If
            ' The nested types' own Equals decide whether proxy and verification settings match.
            If Me.Proxy.Equals(_WebDavSetting.Proxy) = False Then
                Return False
            End If
            If Me.RemoteCareProxy.Equals(_WebDavSetting.RemoteCareProxy) = False Then
                Return False
            End If
            If Me.TimeOut.Equals(_WebDavSetting.TimeOut) = False Then
                Return False
            End If
            If Me.CertificationCharSet.Equals(_WebDavSetting.CertificationCharSet) = False Then
                Return False
            End If
            If Me.HTTPVersionSetting.Equals(_WebDavSetting.HTTPVersionSetting) = False Then
                Return False
            End If
            If Me.VerificationStrength.Equals(_WebDavSetting.VerificationStrength) = False Then
                Return False
            End If
            If Me.ChunkSend.Equals(_WebDavSetting.ChunkSend) = False Then
                Return False
            End If

            _WebDavSetting = Nothing

            Return True
        End Function
#End Region

#Region "出力しないプロパティの宣言"
        ''' <summary>機能有効プロパティ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Exact "Off" is the sole False case. Example: Enable = "1" gives True, and a
                ' Nothing field also gives True since the VB = operator treats Nothing like an
                ' empty string.
                If Me.myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The field is rewritten to exactly "On" or "Off", discarding any earlier text.
                If Value = True Then
                    Me.myEnable = FUNC_STATUS_ON
                Else
                    Me.myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>チャンク送信有効プロパティ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' As with IsEnable, only exact "Off" is False, so ChunkSend "off" reads as
                ' enabled.
                If Me.myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' ChunkSend receives the canonical On or Off text.
                If Value = True Then
                    Me.myChunkSend = FUNC_STATUS_ON
                Else
                    Me.myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
