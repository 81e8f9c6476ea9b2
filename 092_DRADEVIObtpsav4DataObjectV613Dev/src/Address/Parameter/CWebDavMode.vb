' Holds the connection settings for a WebDAV destination, all as strings: user, password, folder,
' address, port, and the Proxy and Ssl switches. Proxy and Ssl are stored as "On" or "Off" text
' and are also exposed as Booleans through IsProxy and IsSsl, which the serializer ignores. The
' constructor and SetDefault both set the switches through those Boolean setters, so a new or
' reset object holds "Off" for each and "80" for the port. Copy, Equals and GetKeyString each
' cover all seven fields.
Option Strict On

Imports System

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="WebDavMode")> _
	Public Class CWebDavMode

		'■■■定数■■■
		' WebDav Proxy
		Public Const WebDavProxy_ON As String = "On"
		Public Const WebDavProxy_OFF As String = "Off"
		' WebDav Ssl
		Public Const WebDavSsl_ON As String = "On"
		Public Const WebDavSsl_OFF As String = "Off"


		'■■■メンバー変数■■■
		Private myUser As String = ""
		Private myPassword As String = ""
		Private myFolder As String = ""
		Private myAddress As String = ""
		Private myPortNo As String = "80"
		''' <summary>
		''' Declared without an initial value; the constructor fills it with "Off" through IsProxy,
		''' and mySsl below gets the same treatment through IsSsl.
		''' </summary>
		Private myProxy As String
		Private mySsl As String

		'■■■プロパティ■■■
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

		Public Property PortNo As String
			Get
				Return myPortNo
			End Get
			Set(value As String)
				myPortNo = value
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

		'■■■メソッド■■■
		'--------------------------------------------------------------------------
		'	機能：コンストラクタ
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub New()
			' These two calls keep Proxy and Ssl from being Nothing after construction, which
			' Equals relies on because it calls Equals on each string.
			IsProxy = False
			IsSsl = False
		End Sub

		'--------------------------------------------------------------------------
		'	機能：メモリコピー
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Function Copy() As CWebDavMode

			Dim objWebDav As New CWebDavMode
			With objWebDav
				.User = Me.User
				.Password = Me.Password
				.Folder = Me.Folder
				.Address = Me.Address
				.PortNo = Me.PortNo
				' Proxy and Ssl are copied as raw text, so a value other than "On" or "Off"
				' reaches the copy unchanged.
				.Proxy = Me.Proxy
				.Ssl = Me.Ssl
			End With
			Return objWebDav

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean

			With objInfo

				If Me.User.Equals(.User) = False Then Return False

				If Me.Password.Equals(.Password) = False Then Return False

				If Me.Folder.Equals(.Folder) = False Then Return False

				If Me.Address.Equals(.Address) = False Then Return False

				If Me.PortNo.Equals(.PortNo) = False Then Return False

				' Compares the stored text, not IsProxy, so two different strings that both read
				' as False through IsProxy, e.g. "Off" and "off", are unequal here.
				If Me.Proxy.Equals(.Proxy) = False Then Return False

				If Me.Ssl.Equals(.Ssl) = False Then Return False

			End With

			Return True

		End Function

		'--------------------------------------------------------------------------
		'	機能：デフォルト設定
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub SetDefault()
			myUser = ""
			myPassword = ""
			myFolder = ""
			myAddress = ""
			myPortNo = "80"
			IsProxy = False
			IsSsl = False
		End Sub

		<XmlIgnore()> _
		Public Property IsProxy() As Boolean
			Get
				' Any text that does not equal "On", including "Off", empty or Nothing, reads as
				' False.
				If (myProxy = WebDavProxy_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myProxy = WebDavProxy_ON
				Else
					myProxy = WebDavProxy_OFF
				End If
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsSsl() As Boolean
			Get
				If (mySsl = WebDavSsl_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					mySsl = WebDavSsl_ON
				Else
					mySsl = WebDavSsl_OFF
				End If
			End Set
		End Property

		'--------------------------------------------------------------------------
		'	機能：KEY用の文字列取得
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Function GetKeyString() As String

			' Builds one line per field in a fixed order from user to Ssl, each ending in CRLF, so
			' the result ends with a line break. For a new object the result is four empty lines,
			' then "80", "Off" and "Off", each followed by CRLF. Every field Equals checks appears
			' here, so objects that compare equal give the same key.
			Dim sbStr As StringBuilder = New StringBuilder

			sbStr.Append(myUser)
			sbStr.Append(vbCrLf)

			sbStr.Append(myPassword)
			sbStr.Append(vbCrLf)

			sbStr.Append(myFolder)
			sbStr.Append(vbCrLf)

			sbStr.Append(myAddress)
			sbStr.Append(vbCrLf)

			sbStr.Append(myPortNo)
			sbStr.Append(vbCrLf)

			sbStr.Append(myProxy)
			sbStr.Append(vbCrLf)

			sbStr.Append(mySsl)
			sbStr.Append(vbCrLf)

			Return sbStr.ToString

		End Function

	End Class

End Namespace
