' Keeps the connection settings of a WebDAV destination as strings for XML serialization under the
' type name WebDavMode. IsProxy and IsSsl are Boolean views over the Proxy and Ssl text. The
' constructor and SetDefault both go through those Boolean setters, so Proxy and Ssl start as
' "Off" rather than Nothing. Copy, Equals and GetKeyString all walk the same seven values: User,
' Password, Folder, Address, PortNo, Proxy and Ssl.
Option Strict On
Imports System.Text

Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(TypeName:="WebDavMode")> _
	Public Class CWebDavMode

#Region "Properties"
		'Proxy
		Public Const WebDavProxy_ON As String = "On"
		Public Const WebDavProxy_OFF As String = "Off"

		'Ssl
		Public Const WebDavSsl_ON As String = "On"
		Public Const WebDavSsl_OFF As String = "Off"

		''Access User
		Private myUser As String = ""
		Public Property User() As String
			Get
				Return myUser
			End Get
			Set(ByVal Value As String)
				myUser = Value
			End Set
		End Property

		'Password
		Private myPassword As String = ""
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property

		'Folder($B%U!<%HL>(B)
		Private myFolder As String = ""
		Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(ByVal Value As String)
				myFolder = Value
			End Set
		End Property

		'Address($B%"%I%l%9(B)
		Private myAddress As String = ""
		Public Property Address() As String
			Get
				Return myAddress
			End Get
			Set(ByVal Value As String)
				myAddress = Value
			End Set
		End Property

		'PortNo($B%]!<%HHV9f(B)
		Private myPortNo As String = "80"
		''' <summary>
		''' The port is held as text with a default of "80", which is the same value SetDefault
		''' writes back. It is not parsed or range-checked in this class.
		''' </summary>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property

		'Proxy
		Private myProxy As String
		''' <summary>
		''' This field has no initializer. The constructor fills it through IsProxy, so it is not
		''' Nothing after New unless a caller assigns Nothing.
		''' </summary>
		Public Property Proxy() As String
			Get
				Return myProxy
			End Get
			Set(ByVal value As String)
				myProxy = value
			End Set
		End Property

		'Ssl
		Private mySsl As String
		Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(ByVal value As String)
				mySsl = value
			End Set
		End Property

		''' <summary>
		''' This property is not serialized; only the Proxy text reaches XML. The getter is True
		''' only for the exact, case-sensitive text "On", so "on", an empty value or Nothing all
		''' read as False.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsProxy() As Boolean
			Get
				If myProxy = WebDavProxy_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myProxy = WebDavProxy_ON
				Else
					myProxy = WebDavProxy_OFF
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSsl() As Boolean
			Get
				If mySsl = WebDavSsl_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					mySsl = WebDavSsl_ON
				Else
					mySsl = WebDavSsl_OFF
				End If
			End Set
		End Property


#End Region

#Region "New"
		''' <summary>
		''' Sets Proxy and Ssl to "Off" so that Equals and GetKeyString do not meet them as Nothing
		''' on a fresh instance.
		''' </summary>
		Sub New()
			IsProxy = False
			IsSsl = False
		End Sub
#End Region

#Region "Copy"
		Public Function Copy() As CWebDavMode
			Dim CopyObj As New CWebDavMode
			With CopyObj
				.User = Me.User
				.Password = Me.Password
				.Folder = Me.Folder
				.Address = Me.Address
				.PortNo = Me.PortNo
				.Proxy = Me.Proxy
				.Ssl = Me.Ssl
			End With
			Return CopyObj
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' objInfo must not be Nothing. The checks run in declaration order, compare ordinally and
		''' case-sensitively, and stop at the first difference. Password is compared like any other
		''' field.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
			With objInfo
				If Not Me.User.Equals(.User) Then
					Return False
				End If
				If Not Me.Password.Equals(.Password) Then
					Return False
				End If
				If Not Me.Folder.Equals(.Folder) Then
					Return False
				End If
				If Not Me.Address.Equals(.Address) Then
					Return False
				End If
				If Not Me.PortNo.Equals(.PortNo) Then
					Return False
				End If
				If Not Me.Proxy.Equals(.Proxy) Then
					Return False
				End If
				If Not Me.Ssl.Equals(.Ssl) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

#Region "SetDefault"
		''' <summary>
		''' Writes the backing fields directly but uses IsProxy and IsSsl for the last two, which
		''' store "Off". The result matches a newly constructed instance.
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

#Region "GetKeyString"
		''' <summary>
		''' Return Key value to store .xml key in a consistant order.
		''' </summary>
		''' <returns>Key value string</returns>
		Public Function GetKeyString() As String
			' Each of the seven values is followed by vbCrLf, always in the same order. For
			' example, User "u", Password "p", Folder "f", Address "a", port 80 with proxy and SSL
			' off gives u, p, f, a, 80, Off, Off, each ending in CR LF. Two objects with equal
			' fields therefore produce identical keys.
			Dim sb As New StringBuilder
			sb.Append(myUser)
			sb.Append(vbCrLf)
			sb.Append(myPassword)
			sb.Append(vbCrLf)
			sb.Append(myFolder)
			sb.Append(vbCrLf)
			sb.Append(myAddress)
			sb.Append(vbCrLf)
			sb.Append(myPortNo)
			sb.Append(vbCrLf)
			sb.Append(myProxy)
			sb.Append(vbCrLf)
			sb.Append(mySsl)
			sb.Append(vbCrLf)

			Return sb.ToString
		End Function
#End Region

	End Class
End Namespace
