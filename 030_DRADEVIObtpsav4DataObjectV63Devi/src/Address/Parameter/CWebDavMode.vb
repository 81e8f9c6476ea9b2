' Holds WebDAV connection settings as strings, with Proxy and Ssl stored as the text "On" or "Off"
' and shown as Booleans through IsProxy and IsSsl. The constructor and SetDefault fill those two
' fields through the Boolean setters, so they start as "Off" rather than Nothing. Copy and Equals
' work field by field on the string properties, and GetKeyString joins the same seven fields into
' one text value.
Imports System.Xml.Serialization
Imports System.Text

Namespace Address.Parameter


	''' <summary>
	''' WebDAV情報を処理するクラス。
	''' </summary>
    <XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode
		''' <summary>
		''' Proxy and Ssl share the same On/Off spelling. IsProxy and IsSsl read and write these
		''' constants.
		''' </summary>
		Public Const WebDavProxy_ON As String = "On"
		Public Const WebDavProxy_OFF As String = "Off"
		Public Const WebDavSsl_ON As String = "On"
		Public Const WebDavSsl_OFF As String = "Off"
		
		''' <summary>
		''' ユーザーネーム
		''' </summary>
        Public Property User() As String
			Get
				Return myUser
			End Get
			Set(ByVal Value As String)
				myUser = Value
			End Set
		End Property
		Private myUser As String = ""

		''' <summary>
		''' パスワード
		''' </summary>
        Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property
		Private myPassword As String = ""

		''' <summary>
		''' フォルダー
		''' </summary>
        Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(ByVal Value As String)
				myFolder = Value
			End Set
		End Property
		Private myFolder As String = ""

		''' <summary>
		''' アドレス
		''' </summary>
        Public Property Address() As String
			Get
				Return myAddress
			End Get
			Set(ByVal Value As String)
				myAddress = Value
			End Set
		End Property
		Private myAddress As String = ""

		''' <summary>
		''' ポート番号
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
		''' Starts as "80" here and again in SetDefault. It is kept as text, so nothing checks that
		''' it is a valid port number.
		''' </summary>
		Private myPortNo As String = "80"

		''' <summary>
		''' プロクシ
		''' </summary>
        Public Property Proxy() As String
			Get
				Return myProxy
			End Get
			Set(ByVal Value As String)
				myProxy = Value
			End Set
		End Property
		''' <summary>
		''' Has no initializer; the constructor sets it to "Off" through IsProxy. Equals and
		''' GetKeyString rely on that value being present.
		''' </summary>
		Private myProxy As String

		''' <summary>
		''' ＳＳＬ
		''' </summary>
        Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(ByVal Value As String)
				mySsl = Value
			End Set
		End Property
		Private mySsl As String

		Public Sub New()
			' プロパティデフォルト値設定
			IsProxy = False
			IsSsl = False
		End Sub

		''' <summary>
		''' コピー関数
		''' </summary>
		Public Function Copy() As CWebDavMode
			' The constructor has already set Proxy and Ssl to "Off". The assignments below
			' overwrite them with this instance's exact text, even text other than On or Off.
			Dim WebDavInfo As New CWebDavMode
			With WebDavInfo
				.User = Me.User
				.Password = Me.Password
				.Folder = Me.Folder
				.Address = Me.Address
				.PortNo = Me.PortNo
				.Proxy = Me.Proxy
				.Ssl = Me.Ssl
			End With
			Copy = WebDavInfo
		End Function

		''' <summary>
		''' 等価比較関数
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:等価、False:非等価</returns>
		Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean
			' Does an ordinal, case-sensitive comparison of all seven string fields, including
			' Password. A Proxy set through the string property to "on" does not equal one set to
			' "On". objInfo must be non-Nothing.
			With objInfo
				If Me.User.Equals(.User) = False Then
					Return False
				End If
				If Me.Password.Equals(.Password) = False Then
					Return False
				End If
				If Me.Folder.Equals(.Folder) = False Then
					Return False
				End If
				If Me.Address.Equals(.Address) = False Then
					Return False
				End If
				If Me.PortNo.Equals(.PortNo) = False Then
					Return False
				End If
				If Me.Proxy.Equals(.Proxy) = False Then
					Return False
				End If
				If Me.Ssl.Equals(.Ssl) = False Then
					Return False
				End If
			End With
			Return True
		End Function
		''' <summary>
		''' Restores the values a new instance has and reuses the Boolean setters, so Proxy and Ssl
		''' become "Off".
		''' </summary>
		Public Sub SetDefault()
			' プロパティデフォルト値設定
			myUser = ""
			myPassword = ""
			myFolder = ""
			myAddress = ""
			myPortNo = "80"
			IsProxy = False
			IsSsl = False
		End Sub

		''' <summary>
		''' Left out of XML so that only the Proxy string is written. This property is a Boolean
		''' view of that same field.
		''' </summary>
		<XmlIgnore()> _
		Public Property IsProxy() As Boolean
			Get
				' Text other than "On", including empty text and Nothing, reads as False.
				If myProxy = CWebDavMode.WebDavProxy_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myProxy = CWebDavMode.WebDavProxy_ON
				Else
					myProxy = CWebDavMode.WebDavProxy_OFF
				End If
			End Set
		End Property
		<XmlIgnore()> _
		Public Property IsSsl() As Boolean
			Get
				If mySsl = CWebDavMode.WebDavSsl_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					mySsl = CWebDavMode.WebDavSsl_ON
				Else
					mySsl = CWebDavMode.WebDavSsl_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' キー生成関数
		''' </summary>
		Public Function GetKeyString() As String
			' Appends CRLF after each of the seven fields. For example, a default instance gives
			' four empty lines followed by "80", "Off" and "Off", each ending in CRLF. The fields
			' are read directly, so the key contains the password text.
			Dim KeyString As New StringBuilder

			KeyString.Append(Me.myUser)
			KeyString.Append(vbCrLf)
			KeyString.Append(Me.myPassword)
			KeyString.Append(vbCrLf)
			KeyString.Append(Me.myFolder)
			KeyString.Append(vbCrLf)
			KeyString.Append(Me.myAddress)
			KeyString.Append(vbCrLf)
			KeyString.Append(Me.myPortNo)
			KeyString.Append(vbCrLf)
			KeyString.Append(Me.myProxy)
			KeyString.Append(vbCrLf)
			KeyString.Append(Me.mySsl)
			KeyString.Append(vbCrLf)

			Return KeyString.ToString
		End Function
	End Class
End Namespace
