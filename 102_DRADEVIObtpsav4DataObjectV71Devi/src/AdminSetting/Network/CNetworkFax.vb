' Groups the network fax SMTP send and receive settings into one object serialized as NetworkFax,
' with Copy and Equals delegating to the two nested objects.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' ネットワークファックスのデータオブジェクトを表します
	''' </summary>
	<XmlType(TypeName := "NetworkFax")> _
	Public Class CNetworkFax

		Private mySmtpSend As CSmtpSend
		Private mySmtpReceive As CSmtpReceive


		''' <summary>
		''' SMTP送信を取得設定します。
		''' </summary>
		Public Property SmtpSend() As CSmtpSend
			Get
				Return mySmtpSend
			End Get
			Set(ByVal value As CSmtpSend)
				mySmtpSend = value
			End Set
		End Property

		''' <summary>
		''' SMTP受信を取得設定します。
		''' </summary>
		Public Property SmtpReceive() As CSmtpReceive
			Get
				Return mySmtpReceive
			End Get
			Set(ByVal value As CSmtpReceive)
				mySmtpReceive = value
			End Set
		End Property


		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Both parts are created up front so Copy and Equals can call into them directly.
			mySmtpSend = New CSmtpSend
			mySmtpReceive = New CSmtpReceive
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーしたオブジェクトを返却します</returns>
		Public Function Copy() As CNetworkFax
			Dim objCopy As New CNetworkFax

			' Each part is duplicated by its own Copy, so the new object holds neither of this
			' instance's nested references.
			objCopy.SmtpSend = SmtpSend.Copy
			objCopy.SmtpReceive = SmtpReceive.Copy

			Return objCopy
		End Function


		''' <summary>
		''' 同一説明メソッド
		''' </summary>
		''' <param name="objInfo">比較対象のデータオブジェクト</param>
		''' <returns>True-同一データオブジェクト</returns>
		Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

			' objInfo must not be Nothing; the result is True only when both parts report equal
			' through their own Equals.
			With objInfo
				If SmtpSend.Equals(.SmtpSend) = False Then Return False
				If SmtpReceive.Equals(.SmtpReceive) = False Then Return False
			End With

			Return True
		End Function

	End Class
End Namespace
