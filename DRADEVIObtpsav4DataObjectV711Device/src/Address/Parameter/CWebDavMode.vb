' Holds WebDAV connection settings as strings: user, password, folder, address, port, and the
' On/Off flags for proxy and SSL. IsProxy and IsSsl are Boolean views over the Proxy and Ssl
' strings and are excluded from XML, so only the On/Off text is serialized. The constructor and
' SetDefault set the same defaults (port 80, both flags Off). Copy and Equals cover all seven
' strings, and GetKeyString joins the same seven into one text.
Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("WebDavMode")> _
	Public Class CWebDavMode
#Region "宣言"
		''' <summary>WebDavProxy(On)</summary>
		Public Const WebDavProxy_ON As String = "On"
		''' <summary>WebDavProxy(Off)</summary>
		Public Const WebDavProxy_OFF As String = "Off"
		''' <summary>WebDavSsl(On)</summary>
		Public Const WebDavSsl_ON As String = "On"
		''' <summary>WebDavSsl(Off)</summary>
		Public Const WebDavSsl_OFF As String = "Off"

		' ユーザ(String)
		Private myUser As String
		' パスワード(String)
		Private myPassword As String
		' フォルダ(String)
		Private myFolder As String
		' IPアドレス(String)
		Private myAddress As String
		' Portナンバ(String)
		Private myPortNo As String
		' プロキシ(On/Off)
		Private myProxy As String
		' SSL(On/Off)
		Private mySsl As String
#End Region

#Region "Public Property"


		Public Property User() As String
			Get
				Return myUser
			End Get
			Set(ByVal Value As String)
				myUser = Value
			End Set
		End Property

		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property

		Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(ByVal Value As String)
				myFolder = Value
			End Set
		End Property

		Public Property Address() As String
			Get
				Return myAddress
			End Get
			Set(ByVal Value As String)
				myAddress = Value
			End Set
		End Property

		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property

		Public Property Proxy() As String
			Get
				Return myProxy
			End Get
			Set(ByVal Value As String)
				myProxy = Value
			End Set
		End Property
		Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(ByVal Value As String)
				mySsl = Value
			End Set
		End Property
#End Region

#Region "Public Method"

		''' <summary>コンストラクタ</summary>
		Public Sub New()
			myUser = ""
			myPassword = ""
			myFolder = ""
			myAddress = ""
			' The port is kept as text with no range or format check; 80 is the value for both new
			' and reset objects.
			myPortNo = "80"
			' Goes through the Boolean setters, so the flag fields hold the Off constant instead
			' of staying Nothing.
			IsProxy = False
			IsSsl = False
		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CWebDavMode
			' The new object starts with constructor defaults, and every field is then
			' overwritten. Proxy and Ssl text other than On/Off is therefore copied unchanged.
			Dim objInfo As New CWebDavMode
			objInfo.User = Me.User
			objInfo.Password = Me.Password
			objInfo.Folder = Me.Folder
			objInfo.Address = Me.Address
			objInfo.PortNo = Me.PortNo
			objInfo.Proxy = Me.Proxy
			objInfo.Ssl = Me.Ssl
			Return (objInfo)
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
			With objInfo
				' objInfo and all seven strings on this instance must be non-Nothing. Each check
				' is an ordinal String.Equals, and the first difference returns False.
				If Me.User.Equals(.User) = False Then Return False
				If Me.Password.Equals(.Password) = False Then Return False
				If Me.Folder.Equals(.Folder) = False Then Return False
				If Me.Address.Equals(.Address) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.Proxy.Equals(.Proxy) = False Then Return False
				If Me.Ssl.Equals(.Ssl) = False Then Return False
			End With
			Return True
		End Function
		''' <summary>
		''' デフォルト値をセットする
		''' </summary>
		Public Sub SetDefault()
			myUser = ""
			myPassword = ""
			myFolder = ""
			myAddress = ""
			myPortNo = "80"
			IsProxy = False
			IsSsl = False
		End Sub
#End Region
		''' <summary>
		''' プロキシ
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsProxy() As Boolean
			Get
				' Only a value equal to the On constant reads as True. Off, an empty string,
				' Nothing and any other text read as False.
				If myProxy = WebDavProxy_ON Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					myProxy = WebDavProxy_ON
				Else
					myProxy = WebDavProxy_OFF
				End If
			End Set
		End Property
		''' <summary>
		''' SSL
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSsl() As Boolean
			Get
				If mySsl = WebDavSsl_ON Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					mySsl = WebDavSsl_ON
				Else
					mySsl = WebDavSsl_OFF
				End If
			End Set
		End Property
		''' <summary>
		''' キー値の文字列を取得します
		''' </summary>
		Public Function GetKeyString() As String
			' Each of the seven fields is followed by CR LF. With defaults the result is four
			' empty lines, then 80, Off and Off, each ending in CR LF. A Nothing field appends
			' nothing and leaves only its line break.
			Dim out As New System.Text.StringBuilder

			out.Append(myUser)
			out.Append(vbCrLf)
			out.Append(myPassword)
			out.Append(vbCrLf)
			out.Append(myFolder)
			out.Append(vbCrLf)
			out.Append(myAddress)
			out.Append(vbCrLf)
			out.Append(myPortNo)
			out.Append(vbCrLf)
			out.Append(myProxy)
			out.Append(vbCrLf)
			out.Append(mySsl)
			out.Append(vbCrLf)
			Return out.ToString
		End Function
	End Class
End Namespace
