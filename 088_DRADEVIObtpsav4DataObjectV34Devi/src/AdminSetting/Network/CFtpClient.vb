' Holds FTP client settings under the XML type name FtpClient: an Enable flag kept as a string,
' timeout, passive-mode and port strings, and a CFtpClientProxy block created with the instance.
' Copy duplicates the proxy through its own Copy, and Equals compares it through its own Equals.
' IsEnable gives a Boolean view of Enable that the serializer skips.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' CFtpClientクラス
	''' </summary>
	<System.Xml.Serialization.XmlType("FtpClient")> _
	Public Class CFtpClient
		''' <summary>
		''' Set to "False" rather than empty so IsEnable can convert the value on a new instance.
		''' </summary>
		Private myEnable As String = "False"
		Private myProxy As New CFtpClientProxy
		Private myTimeOut As String = ""
		Private myPassiveMode As String = ""
		Private myPortNo As String = ""
		''' <summary>
		''' FTPクライアント送信の有効/無効情報
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		''' FTPプロキシの設定情報
		''' </summary>
		Public Property Proxy() As CFtpClientProxy
			Get
				Return myProxy
			End Get
			Set(ByVal Value As CFtpClientProxy)
				myProxy = Value
			End Set
		End Property

		''' <summary>
		''' 無通信時間
		''' </summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property

		''' <summary>
		''' 受動モードの有効無効
		''' </summary>
		Public Property PassiveMode() As String
			Get
				Return myPassiveMode
			End Get
			Set(ByVal Value As String)
				myPassiveMode = Value
			End Set
		End Property
		''' <summary>
		''' デフォルトポート番号
		''' </summary>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property
		''' <summary>
		'''    コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
		''' <summary>
		''' この属性を含む親クラスからコピー
		''' </summary>
		Public Function Copy() As CFtpClient
			Dim objInfo As New CFtpClient
			With objInfo
				.Enable = Me.Enable
				.Proxy = Me.Proxy.Copy
				.TimeOut = Me.TimeOut
				.PassiveMode = Me.PassiveMode
				.PortNo = Me.PortNo
			End With
			Return objInfo
		End Function
		''' <summary>
		''' このクラスを比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
			' Checks Enable, then Proxy, then the remaining strings, and returns False at the
			' first mismatch. objInfo must not be Nothing, and neither may this instance's Proxy.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Proxy.Equals(.Proxy)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
				If Not (Me.PassiveMode.Equals(.PassiveMode)) Then Return False
				If Not (Me.PortNo.Equals(.PortNo)) Then Return False
			End With
			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Converts with Visual Basic's string-to-Boolean rules: "True" gives True, "False"
				' gives False, and an empty or non-Boolean, non-numeric string throws
				' InvalidCastException. The setter writes "True" or "False" back into Enable.
				Return CType(CType(myEnable, String), Boolean)
			End Get
			Set(ByVal value As Boolean)
				myEnable = CType(value, String)
			End Set
		End Property
	End Class
End Namespace
