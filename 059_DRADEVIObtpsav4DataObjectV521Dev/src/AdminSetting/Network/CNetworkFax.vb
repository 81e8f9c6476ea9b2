' Groups the network-fax SMTP send and receive settings into one object for XML serialization.
' Copy returns a new instance holding copies made by each part's own Copy. Equals returns True
' only when both parts compare equal through their own Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' NetworkFax
	''' </summary>
	<System.Xml.Serialization.XmlType("NetworkFax")> _
	Public Class CNetworkFax
		Private mySmtpSend As New CSmtpSend
		Private mySmtpReceive As New CSmtpReceive

		'-----------------------------------------------------------------------
		' プロパティ
		'-----------------------------------------------------------------------
		''' <summary>
		''' SMTP送信
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SmtpSend() As CSmtpSend
			Get
				Return mySmtpSend
			End Get
			Set(ByVal value As CSmtpSend)
				mySmtpSend = value
			End Set
		End Property
		''' <summary>
		''' SMTP受信
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SmtpReceive() As CSmtpReceive
			Get
				Return mySmtpReceive
			End Get
			Set(ByVal value As CSmtpReceive)
				mySmtpReceive = value
			End Set
		End Property

		'-----------------------------------------------------------------------
		' コンストラクタ
		'-----------------------------------------------------------------------
		Public Sub New()
			MyBase.New()
			' --------------------------------------------------

		End Sub

		'-----------------------------------------------------------------------
		' 関数
		'-----------------------------------------------------------------------
		''' <summary>
		''' Copy 関数
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CNetworkFax
			Dim objInfo As CNetworkFax

			objInfo = New CNetworkFax
			With objInfo
				' Each part is copied rather than assigned, so the new object shares neither
				' SmtpSend nor SmtpReceive with this one.
				.SmtpSend = SmtpSend.Copy()
				.SmtpReceive = SmtpReceive.Copy()
			End With
			Return objInfo
		End Function
		''' <summary>
		''' 比較用 関数
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

			' objInfo must not be Nothing. SmtpSend is compared first, and a mismatch there
			' returns False without checking SmtpReceive.
			With objInfo
				If SmtpSend.Equals(.SmtpSend) = False Then Return False
				If SmtpReceive.Equals(.SmtpReceive) = False Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
