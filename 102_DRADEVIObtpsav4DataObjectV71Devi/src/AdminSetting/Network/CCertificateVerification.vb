' Holds certificate-verification settings as an XML-serializable object named
' CertificateVerification: an on/off flag, a timeout, a service address and a nested proxy object.
' The string properties pass values straight through. IsEnable, excluded from XML, maps the Enable
' text to and from the "On"/"Off" constants. Copy clones the proxy through CProxy.Copy, and Equals
' compares the four members in order, leaving the proxy to CProxy.Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

#Region "CCertificateVerification"


	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="CertificateVerification")> _
	Public Class CCertificateVerification
#Region " Declaration "
		''' <summary>ON</summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>OFF</summary>
		Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Variable "
		''' <summary>Enable</summary>
		Private myEnable As String = String.Empty
		''' <summary>タイムアウト時間(秒)</summary>
		Private myTimeOut As String = String.Empty
		''' <summary>サービスアドレス</summary>
		Private myServiceAddress As String = String.Empty
		''' <summary>プロキシ設定</summary>
		Private myProxy As New CProxy
#End Region
#Region " Property "
		''' <summary>Enable</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>タイムアウト時間(秒)</summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				' The timeout is stored as text and is not checked to be numeric here.
				myTimeOut = Value
			End Set
		End Property
		''' <summary>サービスアドレス</summary>
		Public Property ServiceAddress() As String
			Get
				Return myServiceAddress
			End Get
			Set(ByVal Value As String)
				myServiceAddress = Value
			End Set
		End Property
		''' <summary>プロキシ設定</summary>
		Public Property Proxy() As CProxy
			Get
				Return myProxy
			End Get
			Set(ByVal Value As CProxy)
				' Copy and Equals both dereference Proxy, so Nothing here makes them throw.
				myProxy = Value
			End Set
		End Property

#End Region
#Region " Constructor "
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub
#End Region
#Region " ToString "
		''' <summary>
		''' このインスタンスの複製を作成する
		''' </summary>
		''' <returns>複製したインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCertificateVerification
			Dim cInfo As New CCertificateVerification

			cInfo.Enable = Me.Enable
			cInfo.TimeOut = Me.TimeOut
			cInfo.ServiceAddress = Me.ServiceAddress
			' The proxy is cloned rather than shared, so changes to the copy's proxy do not reach
			' the original.
			cInfo.Proxy = Me.Proxy.Copy()
			Return cInfo
		End Function
		''' <summary>
		''' The comparison is ordinal and stops at the first mismatch. objInfo and Me's string
		''' fields must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.TimeOut.Equals(.TimeOut) = False Then Return False
				If Me.ServiceAddress.Equals(.ServiceAddress) = False Then Return False
				If Me.Proxy.Equals(.Proxy) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "Property"

		''' <summary>Enable</summary>
		<System.Xml.Serialization.XmlIgnore()>
		Public Property IsEnable() As Boolean
			Get
				' Reading the property writes "Off" into an empty or Nothing field. After that, an
				' instance whose Enable was empty compares equal to one holding "Off".
				If myEnable Is Nothing OrElse myEnable.Length = 0 Then
					myEnable = COMMON_OFF
				End If
				' Only the exact text "On" gives True; any other value, such as "ON", reads as
				' False.
				If myEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(value As Boolean)
				If value Then
					myEnable = COMMON_ON
				Else
					myEnable = COMMON_OFF
				End If
			End Set
		End Property
#End Region
	End Class
End Namespace
#End Region
