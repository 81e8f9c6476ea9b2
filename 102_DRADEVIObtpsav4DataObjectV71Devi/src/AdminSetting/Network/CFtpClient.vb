' Holds FTP client settings under the XML type name FtpClient: an enable flag kept as Boolean
' text, a nested proxy object, a timeout, a passive-mode value and a port number. The string
' properties store whatever they are given. IsEnable, hidden from XML, converts the Enable text
' with CType. Copy clones the CFtpClientProxy through its own Copy, and Equals walks the five
' members in order and leaves the proxy comparison to that class.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
#Region "CFtpClient"


	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="FtpClient")> _
	Public Class CFtpClient 
#Region " Declaration "

#End Region

#Region " Variable "
		''' <summary>タイムアウトの設定</summary>
		Private myEnable As String = "False"
		''' <summary>プロキシ設定</summary>
		Private myProxy As New CFtpClientProxy
		''' <summary>タイムアウト時間</summary>
		Private myTimeOut As String = String.Empty
		''' <summary>パッシブモードの設定</summary>
		Private myPassiveMode As String = String.Empty
		''' <summary>ポート番号(注意：DPMConst.ksはデフォルトで使用するFtpポート番号)</summary>
		Private myPortNo As String = String.Empty

#End Region
#Region " Property "
		''' <summary>タイムアウトの設定</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				' Enable starts as "False", the same text IsEnable's setter writes, so a fresh
				' instance reads as False without an exception.
				myEnable = Value
			End Set
		End Property
		''' <summary>プロキシ設定</summary>
		Public Property Proxy() As CFtpClientProxy
			Get
				Return myProxy
			End Get
			Set(ByVal Value As CFtpClientProxy)
				' Copy and Equals dereference Proxy, so assigning Nothing makes them throw.
				myProxy = Value
			End Set
		End Property
		''' <summary>タイムアウト時間</summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		''' <summary>パッシブモードの設定</summary>
		Public Property PassiveMode() As String
			Get
				Return myPassiveMode
			End Get
			Set(ByVal Value As String)
				myPassiveMode = Value
			End Set
		End Property
		''' <summary>ポート番号(注意：DPMConst.ksはデフォルトで使用するFtpポート番号)</summary>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				' The port number starts empty and stays text; nothing here supplies a default
				' port.
				myPortNo = Value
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
		Public Function Copy() As CFtpClient
			Dim cInfo As New CFtpClient

			cInfo.Enable = Me.Enable
			' Copy is called without parentheses but still runs, so the proxy is cloned rather
			' than shared.
			cInfo.Proxy = Me.Proxy.Copy
			cInfo.TimeOut = Me.TimeOut
			cInfo.PassiveMode = Me.PassiveMode
			cInfo.PortNo = Me.PortNo
			Return cInfo
		End Function
		''' <summary>
		''' The comparison is ordinal and returns False at the first differing member. objInfo must
		''' not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Proxy.Equals(.Proxy) = False Then Return False
				If Me.TimeOut.Equals(.TimeOut) = False Then Return False
				If Me.PassiveMode.Equals(.PassiveMode) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region " Property "
		''' <summary>タイムアウトの設定</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CType accepts "True" or "False" in any case, or numeric text; any other Enable
				' text, such as empty, throws InvalidCastException.
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				' Writes "True" or "False", which the getter parses back.
				myEnable = CType(Value, String)
			End Set
		End Property
#End Region
	End Class
End Namespace
#End Region
