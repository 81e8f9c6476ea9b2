' Holds FTP client settings: an enable flag, a nested proxy object, a timeout, a passive-mode
' setting and a port number. Copy deep-copies the proxy through its own Copy. Equals compares the
' strings ordinally and the proxy through its own Equals, stopping at the first difference.
' IsEnable gives a Boolean view over the Enable string and is left out of XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' <summary>
	''' FTPクライアントクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="FtpClient")> _
	Public Class CFtpClient
	
		''' <summary>
		''' Defaults to "False", unlike the other fields, so IsEnable converts cleanly on a new
		''' instance.
		''' </summary>
		Private myEnable As String = "False"
		''' <summary>
		''' 有効/無効（{True|False|0|1}）
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(Value As String)
				myEnable = value
			End Set
		End Property

		Private myProxy As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFtpClientProxy()
		''' <summary>
		''' プロキシーサーバー
		''' </summary>
		Public Property Proxy() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFtpClientProxy
			Get
				Return myProxy
			End Get
			Set(Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFtpClientProxy)
				myProxy = value
			End Set
		End Property

		Private myTimeOut As String = ""
		''' <summary>
		''' タイムアウト
		''' </summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(Value As String)
				myTimeOut = value
			End Set
		End Property

		Private myPassiveMode As String = ""
		''' <summary>
		''' パッシブモード設定
		''' </summary>
		Public Property PassiveMode() As String
			Get
				Return myPassiveMode
			End Get
			Set(Value As String)
				myPassiveMode = value
			End Set
		End Property

		''' <summary>
		''' Kept as text with no range check, so "21" and "021" compare unequal.
		''' </summary>
		Private myPortNo As String = ""
		''' <summary>
		''' ポート番号
		''' </summary>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(Value As String)
				myPortNo = value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			Return
		End Sub

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CFtpClient
			Dim myCopy As New CFtpClient()
			With myCopy
				.Enable = Me.Enable
				' Copied through the proxy's own Copy rather than assigned, so the copy does not
				' share the proxy object.
				.Proxy = Me.Proxy.Copy()
				.TimeOut = Me.TimeOut
				.PassiveMode = Me.PassiveMode
				.PortNo = Me.PortNo
			End With
			Return myCopy
		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True=一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
			' Neither objInfo nor this instance's Proxy may be Nothing, since both are
			' dereferenced. The first ordinal mismatch returns False.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Proxy.Equals(.Proxy) Then
					Return False
				End If
				If Not Me.TimeOut.Equals(.TimeOut) Then
					Return False
				End If
				If Not Me.PassiveMode.Equals(.PassiveMode) Then
					Return False
				End If
				If Not Me.PortNo.Equals(.PortNo) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' Enableプロパティbool版
		''' </summary>
		''' <value>instance value.</value>
		''' <returns>Value of instance.</returns>
		''' <remarks></remarks>
        <XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' "True", "False", "0" and "1" all convert, as do other numbers, where any nonzero
				' value gives True. An empty string throws InvalidCastException.
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				myEnable = CType(Value, String)
			End Set
		End Property
	End Class
End Namespace
