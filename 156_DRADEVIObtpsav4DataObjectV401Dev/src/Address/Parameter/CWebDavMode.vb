' Holds one set of WebDAV connection settings as strings, which the XML serializer writes under
' the type name WebDavMode. Proxy and SSL are stored as the text "On" or "Off". The IsProxy and
' IsSsl Boolean views, which the serializer skips, translate between that text and True/False. New
' and SetDefault both set those views, so a fresh or reset object holds "Off" in both. Copy,
' Equals, SetDefault and GetKeyString each walk the same fields, so a new field has to be added to
' all of them.
Option Explicit On
Option Strict On


Namespace Address.Parameter
	<System.Xml.Serialization.XmlType("WebDavMode")> _
	Public Class CWebDavMode
		
		'----------------- 
		' 宣言 
		'----------------- 
		Private myUser As String = "" 'ユーザー名
		Private myPassword As String = "" 'パスワード
		Private myFolder As String = "" 'フォルダパス
		Private myAddress As String = "" 'サーバアドレス
		''' <summary>
		''' The port is kept as text with a default of "80". Nothing in this class checks that it is
		''' numeric or in range.
		''' </summary>
		Private myPortNo As String = "80" 'ポート番号
		''' <summary>
		''' Proxy and SSL have no initializer. New fills them with "Off" through IsProxy and IsSsl,
		''' so they are Nothing only if a caller assigns Nothing.
		''' </summary>
		Private myProxy As String 'プロクシ
		Private mySsl As String 'SSL

		''' <summary>
		''' IsProxy and IsSsl compare the stored text against these values exactly and
		''' case-sensitively, so "on" or "" reads as off.
		''' </summary>
		Public Const WebDavProxy_ON As String = "On"
		Public Const WebDavProxy_OFF As String = "Off"
		Public Const WebDavSsl_ON As String = "On"
		Public Const WebDavSsl_OFF As String = "Off"

		'----------------- 
		' プロパティ 
		'----------------- 
		Public Property User() As String
			Get
				Return myUser
			End Get
			Set(ByVal Value As String)
				myUser = Value
			End Set
		End Property 'ユーザー名	
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property 'パスワード
		Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(ByVal Value As String)
				myFolder = Value
			End Set
		End Property 'フォルダパス
		Public Property Address() As String
			Get
				Return myAddress
			End Get
			Set(ByVal Value As String)
				myAddress = Value
			End Set
		End Property 'サーバアドレス
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property 'ポート番号
		Public Property Proxy() As String
			Get
				Return myProxy
			End Get
			Set(ByVal Value As String)
				myProxy = Value
			End Set
		End Property 'プロクシ
		Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(ByVal Value As String)
				mySsl = Value
			End Set
		End Property 'SSL

		Public Sub New()
			Me.IsProxy = False
			Me.IsSsl = False
		End Sub

	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトをコピーする
	    '　引数：なし
	    '　戻値：CWebDavModeクラス
	    '-----------------------------------------------------------------------------
	    Public Function Copy() As CWebDavMode
			Dim objInfo As CWebDavMode
			' Every field is a String, and strings are immutable. Assigning them one by one
			' therefore gives a copy that later edits to either object cannot affect.
			Dim retObj As New CWebDavMode
			With retObj
				.User = Me.User
				.Password = Me.Password
				.Folder = Me.Folder
				.Address = Me.Address
				.PortNo = Me.PortNo
				.Proxy = Me.Proxy
				.Ssl = Me.Ssl
			End With
			objInfo = retObj
			retObj = Nothing
			Return objInfo
	    End Function
	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトを比較する
	    '　引数：第１引数：[in]比較するCWebDavModeオブジェクト
	    '　戻値：True：同一　False：相違
	    '-----------------------------------------------------------------------------
	    Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean
	        ' Fields are compared with String.Equals, which is ordinal and case-sensitive, and the
	        ' method returns at the first mismatch. A Nothing argument raises
	        ' NullReferenceException at the User comparison. A Nothing field on this object raises
	        ' it at that field.
	        Dim retObj As CWebDavMode = objInfo

	       	If Me.User.Equals(retObj.User) = False Then
	            Return False
			End If
			If Me.Password.Equals(retObj.Password) = False Then
	            Return False
			End If
			If Me.Folder.Equals(retObj.Folder) = False Then
	            Return False
			End If
			If Me.Address.Equals(retObj.Address) = False Then
	            Return False
			End If
			If Me.PortNo.Equals(retObj.PortNo) = False Then
	            Return False
			End If
			If Me.Proxy.Equals(retObj.Proxy) = False Then
	            Return False
			End If
			If Me.Ssl.Equals(retObj.Ssl) = False Then
	            Return False
			End If

			retObj = Nothing
			Return True
	    End Function
	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトをデフォルトに戻す
	    '　引数：なし
	    '　戻値：なし
	    '-----------------------------------------------------------------------------
		Public Sub SetDefault()
			' Restores the values the field initializers and the constructor give, so a reset
			' object is equal under Equals to a new one.
			myUser = "" 'ユーザー名
			myPassword = "" 'パスワード
			myFolder = "" 'フォルダパス
			myAddress = "" 'サーバアドレス
			myPortNo = "80" 'ポート番号
			Me.IsProxy = False
			Me.IsSsl = False
	    End Sub

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsProxy() As Boolean
			Get
				' Only the exact text "On" yields True. "Off", any other text and Nothing yield
				' False, because VB string comparison treats Nothing as empty.
				If (myProxy = CWebDavMode.WebDavProxy_ON) Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				If (Value = True) Then
					myProxy = CWebDavMode.WebDavProxy_ON
				Else
					myProxy = CWebDavMode.WebDavProxy_OFF
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsSsl() As Boolean
			Get
				If (mySsl = CWebDavMode.WebDavSsl_ON) Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				If (Value = True) Then
					mySsl = CWebDavMode.WebDavSsl_ON
				Else
					mySsl = CWebDavMode.WebDavSsl_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' 重複チェック用キー情報を取得する。
		''' </summary>
		Public Function GetKeyString() As String

			' Writes each of the seven fields in declaration order, each followed by CR LF. For
			' example, a new object with User "u" gives "u", three empty lines, then "80", "Off"
			' and "Off". The password is part of the key, so two entries that differ only in
			' password get different keys.
			Dim ret As New System.Text.StringBuilder

			ret.Append(myUser)
			ret.Append(ControlChars.NewLine)
			ret.Append(myPassword)
			ret.Append(ControlChars.NewLine)
			ret.Append(myFolder)
			ret.Append(ControlChars.NewLine)
			ret.Append(myAddress)
			ret.Append(ControlChars.NewLine)
			ret.Append(myPortNo)
			ret.Append(ControlChars.NewLine)
			ret.Append(myProxy)
			ret.Append(ControlChars.NewLine)
			ret.Append(mySsl)
			ret.Append(ControlChars.NewLine)

			Return ret.ToString

		End Function


	End Class
End Namespace
