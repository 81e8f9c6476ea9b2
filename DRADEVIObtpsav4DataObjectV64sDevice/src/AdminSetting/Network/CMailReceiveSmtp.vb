Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' メール受信[SMTP]設定
	''' </summary>
	''' <remarks></remarks>
	<XmlTypeAttribute(TypeName:="MailReceiveSmtp")> _
	 Public Class CMailReceiveSmtp
		''' <summary>
		''' メール受信[SMTP]SSLを使用するか
		''' </summary>
		''' <remarks></remarks>
		Public Const SslType_Off As String = "Off"
		Public Const SslType_SslOnly As String = "SslOnly"
		Public Const SslType_SslBoth As String = "SslBoth"

		''' <summary>
		''' メール受信[SMTP]を有効にするかどうかの設定
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String = "False"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' メール受信[SMTP]SSLを使用する設定
		''' </summary>
		''' <remarks></remarks>
		Private mySslType As String = SslType_Off
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SslType() As String
			Get
				Return mySslType
			End Get
			Set(ByVal Value As String)
				' The setter does not enforce SslType_Off, SslType_SslOnly or SslType_SslBoth; any
				' text is kept.
				mySslType = Value
			End Set
		End Property
		''' <summary>
		''' ポート番号の設定
		''' </summary>
		''' <remarks></remarks>
		Private myPortNo As String = "25"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property

		''' <summary>
		''' SSL/TLSポート番号の設定
		''' </summary>
		''' <remarks></remarks>
		Private mySslPortNo As String = "465"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SslPortNo() As String
			Get
				Return mySslPortNo
			End Get
			Set(ByVal Value As String)
				mySslPortNo = Value
			End Set
		End Property

		''' <summary>
		''' タイムアウトの設定
		''' </summary>
		''' <remarks></remarks>
		Private myTimeOut As String = "300"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property

		''' <summary>
		''' SMTP認証設定
		''' </summary>
		''' <remarks></remarks>
		Private myMailReceiveSmtpAuthentication As New CMailReceiveSmtpAuthentication
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
			Get
				Return myMailReceiveSmtpAuthentication
			End Get
			Set(ByVal Value As CMailReceiveSmtpAuthentication)
				myMailReceiveSmtpAuthentication = Value
			End Set
		End Property

		''' <summary>
		''' メールドメイン制御(メール受信[SMTP]のみ)
		''' </summary>
		''' <remarks></remarks>
		Private myDomainFilter As New CMailReceiveSmtpDomainFilter
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
			Get
				Return myDomainFilter
			End Get
			Set(ByVal value As CMailReceiveSmtpDomainFilter)
				myDomainFilter = value
			End Set
		End Property

		''' <summary>
		''' Failure Resultを送信するか
		''' </summary>
		''' <remarks></remarks>
		Private myDsnResult As String = "On"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property DsnResult() As String
			Get
				Return myDsnResult
			End Get
			Set(ByVal Value As String)
				myDsnResult = Value
			End Set
		End Property

		''' <summary>
		''' ホスト接続可能数の設定
		''' </summary>
		''' <remarks></remarks>
		Private myMaxConnectCount As String = "1"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MaxConnectCount() As String
			Get
				Return myMaxConnectCount
			End Get
			Set(ByVal Value As String)
				myMaxConnectCount = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

		End Sub

		''' <summary>
		''' 自分自身のクローンを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CMailReceiveSmtp
			' MailReceiveSmtpAuthentication and DomainFilter are rebuilt through their own Copy.
			' Every other field is a string and is shared as is.
			Dim objCopyInfo As New CMailReceiveSmtp
			With objCopyInfo
				.Enable = Me.Enable
				.SslType = Me.SslType
				.PortNo = Me.PortNo
				.SslPortNo = Me.SslPortNo
				.TimeOut = Me.TimeOut
				.MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
				.DomainFilter = Me.DomainFilter.Copy
				.DsnResult = Me.DsnResult
				.MaxConnectCount = Me.MaxConnectCount
			End With
			Return objCopyInfo
		End Function

		''' <summary>
		''' 自分自身の値と引数の値を比較して、結果を返す
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
			' The comparison is ordinal and case-sensitive, and stops at the first differing
			' field. A Nothing argument or a Nothing nested object throws NullReferenceException.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.SslType.Equals(.SslType) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
				If Me.TimeOut.Equals(.TimeOut) = False Then Return False
				If Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Return False
				If Me.DomainFilter.Equals(.DomainFilter) = False Then Return False
				If Me.DsnResult.Equals(.DsnResult) = False Then Return False
				If Me.MaxConnectCount.Equals(.MaxConnectCount) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
			Public Property IsEnable() As Boolean
			Get
				' Only the exact texts "Off" and "False" read False; other stored text reads True.
				' The setter writes "On" or "Off". Enable therefore holds different words
				' depending on whether it was last set through Enable or through IsEnable.
				If myEnable = SslType_Off OrElse myEnable = "False" Then Return False
				Return True
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myEnable = "On"
				Else
					myEnable = SslType_Off
				End If
			End Set
		End Property

		''' <summary>
		''' DsnResultを返す
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsDsnResult() As Boolean
			Get
				' SslType_Off serves here only as the text "Off". Exactly "Off" reads False and
				' anything else reads True. The setter writes "On" or "Off", which leaves
				' DsnResult in the same words the default "On" uses.
				If myDsnResult = SslType_Off Then Return False
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myDsnResult = "On"
				Else
					myDsnResult = SslType_Off
				End If
			End Set
		End Property
	End Class
End Namespace
