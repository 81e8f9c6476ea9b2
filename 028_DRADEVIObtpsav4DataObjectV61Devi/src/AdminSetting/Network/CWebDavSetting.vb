' Holds the WebDAV client settings, which are written to and read from XML under the WebDavSetting
' type name. The on/off switches are stored as the strings "On" and "Off" and exposed twice: as
' string properties for serialization, and as XmlIgnore Boolean wrappers (IsEnable,
' IsChunkSendEnable) for code. The nested proxy and verification objects belong to each instance,
' so Copy copies them through their own Copy methods and Equals passes them to their own Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network

	<XmlType(TypeName:="WebDavSetting")> _
	Public Class CWebDavSetting

		'WebDav Enable
		Private myEnable As String = CWebDavSetting.FUNC_STATUS_OFF
		'WebDav Proxy
		Private myProxy As Parameter.CWebDavProxy = New Parameter.CWebDavProxy()
		'WebDav リモートケア用Proxy設定
		Private myRemoteCareProxy As Parameter.CRemoteCareProxy = New Parameter.CRemoteCareProxy()
		'WebDav TimeOut
		Private myTimeOut As String = "5"
		' WebDav 認証文字コード
		Private myCertificationCharSet As String = CWebDavSetting.DEF_CERTIFICATIONCHARSET_OTHER
		' WebDav VerificationStrength
		Private myVerificationStrength As New Parameter.CVerificationStrength()
		'データ送信設定（Chunk）
		Private myChunkSend As String = CWebDavSetting.FUNC_STATUS_OFF

		'機能状態
		Private Const FUNC_STATUS_ON As String = "On"
		Private Const FUNC_STATUS_OFF As String = "Off"

		' 認証文字コード定数
		Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
		Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

		'プロパティ
		<XmlElement(ElementName:="Enable")> _
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		<XmlElement(ElementName:="Proxy")> _
		Public Property Proxy() As Parameter.CWebDavProxy
			Get
				Return myProxy
			End Get
			Set(ByVal Value As Parameter.CWebDavProxy)
				myProxy = Value
			End Set
		End Property

		''' <summary>
		''' This property has no XmlElement attribute, but the serializer still writes it, using
		''' RemoteCareProxy as the element name.
		''' </summary>
		Public Property RemoteCareProxy() As Parameter.CRemoteCareProxy
			Get
				Return myRemoteCareProxy
			End Get
			Set(value As Parameter.CRemoteCareProxy)
				myRemoteCareProxy = value
			End Set
		End Property

		<XmlElement(ElementName:="TimeOut")> _
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property

		<XmlElement(ElementName:="CertificationCharSet")> _
		Public Property CertificationCharSet() As String
			Get
				Return myCertificationCharSet
			End Get
			Set(ByVal Value As String)
				myCertificationCharSet = Value
			End Set
		End Property

		''' <summary>
		''' Serialized under its own property name, as RemoteCareProxy is.
		''' </summary>
		Public Property VerificationStrength() As Parameter.CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(value As Parameter.CVerificationStrength)
				myVerificationStrength = value
			End Set
		End Property

		<XmlElement(ElementName:="ChunkSend")> _
		Public Property ChunkSend() As String
			Get
				Return myChunkSend
			End Get
			Set(ByVal Value As String)
				myChunkSend = Value
			End Set
		End Property

		'コンストラクタ
		Public Sub New()
		End Sub

		'コピー
		Public Function Copy() As CWebDavSetting
			Dim _obj As New CWebDavSetting
			With _obj
				.Enable = Me.Enable
				' Proxy, RemoteCareProxy and VerificationStrength are objects, so they go through
				' their Copy methods; assigning them directly would make the copy and the original
				' share, and change, the same instances.
				.Proxy = Me.Proxy.Copy
				.RemoteCareProxy = Me.RemoteCareProxy.Copy
				.TimeOut = Me.TimeOut
				.CertificationCharSet = Me.CertificationCharSet
				.VerificationStrength = Me.VerificationStrength.Copy
				.ChunkSend = Me.ChunkSend
			End With
			Return _obj
		End Function

		'比較
		Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean

			' objInfo must not be Nothing. Each string property of Me must also be non-Nothing,
			' because every check calls .Equals on Me's value; the declared defaults meet this
			' until a setter assigns Nothing.
			With objInfo
				' String.Equals is ordinal and case-sensitive, so "on" and "On" differ here,
				' although IsEnable reads both as enabled.
				If Not Me.Enable.Equals(.Enable) Then
					Return (False)
				End If
				If Not Me.Proxy.Equals(.Proxy) Then
					Return (False)
				End If
				If Not Me.RemoteCareProxy.Equals(.RemoteCareProxy) Then
					Return False
				End If
				If Not Me.TimeOut.Equals(.TimeOut) Then
					Return (False)
				End If
				'認証文字コード
				If Not Me.CertificationCharSet.Equals(.CertificationCharSet) Then
					Return (False)
				End If
				If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
					Return (False)
				End If
				If Not Me.ChunkSend.Equals(.ChunkSend) Then
					Return (False)
				End If
			End With
			Return (True)

		End Function

		'有効(無効)フラグ
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Only the exact value "Off" means disabled; any other text, including an empty
				' string, reads as enabled.
				If myEnable = FUNC_STATUS_OFF Then
					Return (False)
				Else
					Return (True)
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					' Setting the Boolean stores exactly "On" or "Off", whatever text the field
					' held before.
					myEnable = FUNC_STATUS_ON
				Else
					myEnable = FUNC_STATUS_OFF
				End If
			End Set
		End Property

		'Chunk有効(無効)フラグ
		<XmlIgnore()> _
		Public Property IsChunkSendEnable() As Boolean
			Get
				' Same rule as IsEnable: any text other than "Off" turns chunked sending on.
				If myChunkSend = FUNC_STATUS_OFF Then
					Return (False)
				Else
					Return (True)
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myChunkSend = FUNC_STATUS_ON
				Else
					myChunkSend = FUNC_STATUS_OFF
				End If
			End Set
		End Property

	End Class


End Namespace
